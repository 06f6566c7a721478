Namespace ZENDEZO
Partial NotInheritable Class RosePlotFrm
    Inherits System.Windows.Forms.Form

    Friend WithEvents _panelButtons As RenlevoControls.PanelNC
    Friend WithEvents _btnCancel As RenlevoControls.ButtonNC
    Friend WithEvents _btnOk As RenlevoControls.ButtonNC
    Friend WithEvents _tabButton7 As RenlevoControls.ButtonOrange
    Friend WithEvents _tabButton10 As RenlevoControls.ButtonOrange
    Friend WithEvents _tabButton5 As RenlevoControls.ButtonOrange
    Friend WithEvents _tabButton4 As RenlevoControls.ButtonOrange
    Friend WithEvents _tabButton6 As RenlevoControls.ButtonOrange
    Friend WithEvents _tabButton8 As RenlevoControls.ButtonOrange
    Friend WithEvents _tabButton9 As RenlevoControls.ButtonOrange
    Friend WithEvents _tabButton3 As RenlevoControls.ButtonOrange
    Friend WithEvents _tabButton1 As RenlevoControls.ButtonOrange
    Friend WithEvents _tabButton2 As RenlevoControls.ButtonOrange
    Friend WithEvents _tabPage1Main As System.Windows.Forms.TabPage
    Friend WithEvents _tabPanel1 As RenlevoControls.PanelLabelTop
    Friend WithEvents _tabPage2Main As System.Windows.Forms.TabPage
    Friend WithEvents _tabPanel2 As RenlevoControls.PanelLabelTop
    Friend WithEvents _tabPage4Main As System.Windows.Forms.TabPage
    Friend WithEvents _tabPanel4 As RenlevoControls.PanelLabelTop
    Friend WithEvents _tabPage6Main As System.Windows.Forms.TabPage
    Friend WithEvents _tabPanel6 As RenlevoControls.PanelLabelTop
    Friend WithEvents _tabPage7Main As System.Windows.Forms.TabPage
    Friend WithEvents _tabPanel7 As RenlevoControls.PanelLabelTop
    Friend WithEvents _tabPage8Main As System.Windows.Forms.TabPage
    Friend WithEvents _tabPanel8 As RenlevoControls.PanelLabelTop
    Friend WithEvents _tabPage9Main As System.Windows.Forms.TabPage
    Friend WithEvents _tabPanel9 As RenlevoControls.PanelLabelTop
    Friend WithEvents _tabPage10Main As System.Windows.Forms.TabPage
    Friend WithEvents _tabPanel10 As RenlevoControls.PanelLabelTop
    Friend WithEvents _tabPage11Main As System.Windows.Forms.TabPage
    Friend WithEvents _tabPanel11 As RenlevoControls.PanelLabelTop
    Friend WithEvents AboutMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AngleComboBox As RenlevoControls.ComboBoxNC
    Friend WithEvents ApplyButton As RenlevoControls.ButtonNC
    Friend WithEvents AxesCheckBox As RenlevoControls.CheckBoxNC
    Friend WithEvents BackButton As RenlevoControls.ButtonNC
    Friend WithEvents BottomBlueBorderPanel As RenlevoControls.PanelNC
    Friend WithEvents Button02 As RenlevoControls.ButtonNC
    Friend WithEvents Button03 As RenlevoControls.ButtonNC
    Friend WithEvents Button04 As RenlevoControls.ButtonNC
    Friend WithEvents Button05 As RenlevoControls.ButtonNC
    Friend WithEvents Button06 As RenlevoControls.ButtonNC
    Friend WithEvents Button07 As RenlevoControls.ButtonNC
    Friend WithEvents Button11 As RenlevoControls.ButtonNC
    Friend WithEvents Button12 As RenlevoControls.ButtonNC
    Friend WithEvents Button16 As RenlevoControls.ButtonNC
    Friend WithEvents Button19 As RenlevoControls.ButtonNC
    Friend WithEvents Button2 As RenlevoControls.ButtonNC
    Friend WithEvents Button21 As RenlevoControls.ButtonNC
    Friend WithEvents Button22 As RenlevoControls.ButtonNC
    Friend WithEvents Button3 As RenlevoControls.ButtonNC
    Friend WithEvents Button32 As RenlevoControls.ButtonNC
    Friend WithEvents Button4 As RenlevoControls.ButtonNC
    Friend WithEvents Button42 As RenlevoControls.ButtonNC
    Friend WithEvents Button49 As RenlevoControls.ButtonNC
    Friend WithEvents Button5 As RenlevoControls.ButtonNC
    Friend WithEvents Button52 As RenlevoControls.ButtonNC
    Friend WithEvents Button6 As RenlevoControls.ButtonNC
    Friend WithEvents Button7 As RenlevoControls.ButtonNC
    Friend WithEvents Button8 As RenlevoControls.ButtonNC
    Friend WithEvents Button9 As RenlevoControls.ButtonNC
    Friend WithEvents Button92 As RenlevoControls.ButtonNC
    Friend WithEvents Button93 As RenlevoControls.ButtonNC
    Friend WithEvents Button96 As RenlevoControls.ButtonNC
    Friend WithEvents Button97 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonOrange2 As RenlevoControls.ButtonOrange
    Friend WithEvents ButtonPanel As RenlevoControls.PanelNC
    Friend WithEvents ButtonSlot024 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonSlot025 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonSlot026 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonSlot027 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonSlot032 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonSlot033 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonSlot034 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonSlot035 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonSlot05 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonSlot050 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonSlot051 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonSlot07 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonSlot078 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonSlot079 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonSlot080 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonSlot081 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonSlot082 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonSlot083 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonSlot084 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonSlot085 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonSlot086 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonSlot087 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonSlot098 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonSlot099 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonSlot102 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonSlot103 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonSlot104 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonSlot105 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonSlot108 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonSlot27 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonSlot28 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonSlot36 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonSlot37 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonSlot50 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonSlot52 As RenlevoControls.ButtonNC
    Friend WithEvents CancelButtonOrange As RenlevoControls.ButtonOrange
    Friend WithEvents ChartPanel2 As RenlevoControls.PanelNC
    Friend WithEvents ChartPanel3 As RenlevoControls.PanelNC
    Friend WithEvents CheckBox03 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox1 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox104 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox105 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox12 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox13 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox14 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox17 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox22 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox23 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox37 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox47 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox50 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox6 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox62 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox63 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox66 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox67 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox7 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox82 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox83 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox88 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox89 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox98 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox99 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxSlot028 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxSlot029 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxSlot030 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxSlot031 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxSlot038 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxSlot039 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxSlot044 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxSlot045 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxSlot046 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxSlot047 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxSlot10 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxSlot11 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxSlot12 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxSlot13 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxSlot39 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxSlot42 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxSlot43 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxSlot47 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxSlot54 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxSlot55 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckedList1 As System.Windows.Forms.CheckedListBox
    Friend WithEvents CheckedList2 As System.Windows.Forms.CheckedListBox
    Friend WithEvents CheckedList3 As System.Windows.Forms.CheckedListBox
    Friend WithEvents CheckedList4 As System.Windows.Forms.CheckedListBox
    Friend WithEvents CloseButton As RenlevoControls.ButtonNC
    Friend WithEvents CloseButton2 As RenlevoControls.ButtonNC
    Friend WithEvents CloseButton3 As RenlevoControls.ButtonNC
    Friend WithEvents ColorComboBox As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox01 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox1 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox11 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox2 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox23 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox25 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox27 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox29 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox3 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox31 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox4 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox45 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox5 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox50 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox51 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox512 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox53 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox54 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox55 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox58 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox59 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox6 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox7 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox74 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox75 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox8 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox80 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox81 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox9 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox94 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox95 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBoxSlot022 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBoxSlot023 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBoxSlot036 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBoxSlot037 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBoxSlot040 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBoxSlot041 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBoxSlot042 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBoxSlot043 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBoxSlot048 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBoxSlot049 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBoxSlot08 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBoxSlot100 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBoxSlot101 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBoxSlot106 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBoxSlot107 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBoxSlot22 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBoxSlot26 As RenlevoControls.ComboBoxNC
    Friend WithEvents CurvedPanel As RenlevoControls.PanelCurvedNC
    Friend WithEvents EighteenthRadioButton As RenlevoControls.RadioButtonNC
    Friend WithEvents EighthPanel As RenlevoControls.PanelNC
    Friend WithEvents EighthRadioButton As RenlevoControls.RadioButtonNC
    Friend WithEvents EleventhRadioButton As RenlevoControls.RadioButtonNC
    Friend WithEvents ExportButton As RenlevoControls.ButtonNC
    Friend WithEvents ExportSplitButton As RenlevoControls.SplitButton
    Friend WithEvents ExportSplitButton2 As RenlevoControls.SplitButton
    Friend WithEvents ExtraSymbolSplitButton As RenlevoControls.SplitButton
    Friend WithEvents FifteenthRadioButton As RenlevoControls.RadioButtonNC
    Friend WithEvents FifthRadioButton As RenlevoControls.RadioButtonNC
    Friend WithEvents FirstButton As RenlevoControls.ButtonNC
    Friend WithEvents FirstRadioButton As RenlevoControls.RadioButtonNC
    Friend WithEvents FirstSpinBox As RenlevoControls.SpinBoxNC
    Friend WithEvents FirstTextBox As RenlevoControls.TextBoxNC
    Friend WithEvents FontComboBox As RenlevoControls.ComboBoxNC
    Friend WithEvents FooterPanel As RenlevoControls.PanelNC
    Friend WithEvents FooterPanel2 As RenlevoControls.PanelNC
    Friend WithEvents FourteenthRadioButton As RenlevoControls.RadioButtonNC
    Friend WithEvents FourthRadioButton As RenlevoControls.RadioButtonNC
    Friend WithEvents FourthTextBox As RenlevoControls.TextBoxNC
    Friend WithEvents GridCheckBox As RenlevoControls.CheckBoxNC
    Friend WithEvents InnerPanel As RenlevoControls.PanelNC
    Friend WithEvents LabelsCheckBox As RenlevoControls.CheckBoxNC
    Friend WithEvents LegendPanel As RenlevoControls.PanelNC
    Friend WithEvents LegendPanel2 As RenlevoControls.PanelNC
    Friend WithEvents ListBox1 As RenlevoControls.ListBoxNC
    Friend WithEvents LogRadio As RenlevoControls.RadioButtonNC
    Friend WithEvents MainCheckBox As RenlevoControls.CheckBoxNC
    Friend WithEvents MainSplitContainer As System.Windows.Forms.SplitContainer
    Friend WithEvents MainSplitContainer2 As System.Windows.Forms.SplitContainer
    Friend WithEvents MainTabControl As System.Windows.Forms.TabControl
    Friend WithEvents NcPanel As RenlevoControls.PanelNC
    Friend WithEvents NextButton As RenlevoControls.ButtonNC
    Friend WithEvents NineteenthRadioButton As RenlevoControls.RadioButtonNC
    Friend WithEvents NinthRadioButton As RenlevoControls.RadioButtonNC
    Friend WithEvents NoteComboBox As RenlevoControls.ComboBoxNC
    Friend WithEvents NumGroupsBox As RenlevoControls.SpinBoxNC
    Friend WithEvents OkButton As RenlevoControls.ButtonNC
    Friend WithEvents OkButton2 As RenlevoControls.ButtonNC
    Friend WithEvents OptionsPanel As RenlevoControls.PanelNC
    Friend WithEvents OptionsPanel2 As RenlevoControls.PanelNC
    Friend WithEvents OutlineShape As Microsoft.VisualBasic.PowerPacks.RectangleShape
    Friend WithEvents Panel03 As RenlevoControls.PanelNC
    Friend WithEvents Panel06 As RenlevoControls.PanelNC
    Friend WithEvents Panel07 As RenlevoControls.PanelNC
    Friend WithEvents Panel08 As RenlevoControls.PanelNC
    Friend WithEvents Panel09 As RenlevoControls.PanelNC
    Friend WithEvents Panel100 As RenlevoControls.PanelNC
    Friend WithEvents Panel101 As RenlevoControls.PanelNC
    Friend WithEvents Panel122 As RenlevoControls.PanelNC
    Friend WithEvents Panel18 As RenlevoControls.PanelNC
    Friend WithEvents Panel20 As RenlevoControls.PanelNC
    Friend WithEvents Panel22 As RenlevoControls.PanelNC
    Friend WithEvents Panel38 As RenlevoControls.PanelNC
    Friend WithEvents Panel42 As RenlevoControls.PanelNC
    Friend WithEvents Panel43 As RenlevoControls.PanelNC
    Friend WithEvents Panel64 As RenlevoControls.PanelNC
    Friend WithEvents Panel65 As RenlevoControls.PanelNC
    Friend WithEvents Panel68 As RenlevoControls.PanelNC
    Friend WithEvents Panel69 As RenlevoControls.PanelNC
    Friend WithEvents Panel72 As RenlevoControls.PanelNC
    Friend WithEvents Panel86 As RenlevoControls.PanelNC
    Friend WithEvents Panel87 As RenlevoControls.PanelNC
    Friend WithEvents Panel90 As RenlevoControls.PanelNC
    Friend WithEvents Panel91 As RenlevoControls.PanelNC
    Friend WithEvents Panel92 As RenlevoControls.PanelNC
    Friend WithEvents PanelSlot02 As RenlevoControls.PanelNC
    Friend WithEvents PanelSlot04 As RenlevoControls.PanelNC
    Friend WithEvents PanelSlot06 As RenlevoControls.PanelNC
    Friend WithEvents PanelSlot16 As RenlevoControls.PanelNC
    Friend WithEvents PanelSlot34 As RenlevoControls.PanelNC
    Friend WithEvents PanelSlot35 As RenlevoControls.PanelNC
    Friend WithEvents PanelSlot40 As RenlevoControls.PanelNC
    Friend WithEvents PanelSlot44 As RenlevoControls.PanelNC
    Friend WithEvents PanelSlot49 As RenlevoControls.PanelNC
    Friend WithEvents PanelSlot51 As RenlevoControls.PanelNC
    Friend WithEvents PlotButton As RenlevoControls.ButtonOrange
    Friend WithEvents PlotPictureBox As System.Windows.Forms.PictureBox
    Friend WithEvents PlotTypeCombo As RenlevoControls.ComboBoxNC
    Friend WithEvents PlotWorker As System.ComponentModel.BackgroundWorker
    Friend WithEvents PrintButton As RenlevoControls.ButtonNC
    Friend WithEvents PrintButton2 As RenlevoControls.ButtonNC
    Friend WithEvents RadioButton01 As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioButton02 As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioButton04 As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioButton06 As RenlevoControls.RadioButtonNC
    Friend WithEvents RingComboBox As RenlevoControls.ComboBoxNC
    Friend WithEvents RunButton As RenlevoControls.ButtonNC
    Friend WithEvents SaveButton As RenlevoControls.ButtonNC
    Friend WithEvents ScaleComboBox As RenlevoControls.ComboBoxNC
    Friend WithEvents ScaleComboBox2 As RenlevoControls.ComboBoxNC
    Friend WithEvents SecondaryActionButton As RenlevoControls.ButtonNC
    Friend WithEvents SecondarySplitContainer As System.Windows.Forms.SplitContainer
    Friend WithEvents SecondButton As RenlevoControls.ButtonNC
    Friend WithEvents SecondRadioButton As RenlevoControls.RadioButtonNC
    Friend WithEvents SecondSpinBox As RenlevoControls.SpinBoxNC
    Friend WithEvents SecondTextBox As RenlevoControls.TextBoxNC
    Friend WithEvents SectorComboBox As RenlevoControls.ComboBoxNC
    Friend WithEvents SeriesComboBox As RenlevoControls.ComboBoxNC
    Friend WithEvents SeriesComboBox2 As RenlevoControls.ComboBoxNC
    Friend WithEvents SeriesSelector As RenlevoControls.ComboBoxNC
    Friend WithEvents SeventeenthRadioButton As RenlevoControls.RadioButtonNC
    Friend WithEvents SeventhRadioButton As RenlevoControls.RadioButtonNC
    Friend WithEvents ShowGridCheckBox As RenlevoControls.CheckBoxNC
    Friend WithEvents ShowLegendCheckBox As RenlevoControls.CheckBoxNC
    Friend WithEvents ShowValuesCheckBox As RenlevoControls.CheckBoxNC
    Friend WithEvents SixteenthRadioButton As RenlevoControls.RadioButtonNC
    Friend WithEvents SixthRadioButton As RenlevoControls.RadioButtonNC
    Friend WithEvents SpinBox As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox1 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox10 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox102 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox103 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox106 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox107 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox11 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox14 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox15 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox2 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox24 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox25 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox30 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox31 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox36 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox37 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox40 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox41 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox412 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox42 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox422 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox43 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox44 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox45 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox46 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox47 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox48 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox49 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox72 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox73 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxSlot01 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxSlot03 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxSlot17 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxSlot19 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxSlot41 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxSlot45 As RenlevoControls.SpinBoxNC
    Friend WithEvents SplitButton As RenlevoControls.SplitButton
    Friend WithEvents SplitButton0 As RenlevoControls.SplitButton
    Friend WithEvents SplitButton1 As RenlevoControls.SplitButton
    Friend WithEvents SplitButton12 As RenlevoControls.SplitButton
    Friend WithEvents SplitButton3 As RenlevoControls.SplitButton
    Friend WithEvents SplitButton36 As RenlevoControls.SplitButton
    Friend WithEvents SplitButton44 As RenlevoControls.SplitButton
    Friend WithEvents SplitButtonSlot052 As RenlevoControls.SplitButton
    Friend WithEvents SplitButtonSlot053 As RenlevoControls.SplitButton
    Friend WithEvents SplitButtonSlot054 As RenlevoControls.SplitButton
    Friend WithEvents SplitButtonSlot055 As RenlevoControls.SplitButton
    Friend WithEvents TenthRadioButton As RenlevoControls.RadioButtonNC
    Friend WithEvents TextBox01 As RenlevoControls.TextBoxNC
    Friend WithEvents TextBox02 As RenlevoControls.TextBoxNC
    Friend WithEvents TextBox03 As RenlevoControls.TextBoxNC
    Friend WithEvents TextBox04 As RenlevoControls.TextBoxNC
    Friend WithEvents TextBox05 As RenlevoControls.TextBoxNC
    Friend WithEvents TextBox06 As RenlevoControls.TextBoxNC
    Friend WithEvents TextBox1 As RenlevoControls.TextBoxNC
    Friend WithEvents TextBox12 As RenlevoControls.TextBoxNC
    Friend WithEvents TextBox2 As RenlevoControls.TextBoxNC
    Friend WithEvents TextBoxSlot38 As RenlevoControls.TextBoxNC
    Friend WithEvents TextBoxSlot48 As RenlevoControls.TextBoxNC
    Friend WithEvents ThirdRadioButton As RenlevoControls.RadioButtonNC
    Friend WithEvents ThirdSpinBox As RenlevoControls.SpinBoxNC
    Friend WithEvents ThirdTextBox As RenlevoControls.TextBoxNC
    Friend WithEvents ThirteenthRadioButton As RenlevoControls.RadioButtonNC
    Friend WithEvents TitleLine2 As RenlevoControls.HeadingLine
    Friend WithEvents ToolPanel As RenlevoControls.PanelNC
    Friend WithEvents TwelfthRadioButton As RenlevoControls.RadioButtonNC
    Friend WithEvents TwentiethRadioButton As RenlevoControls.RadioButtonNC
    Friend WithEvents TwentyFirstRadioButton As RenlevoControls.RadioButtonNC
    Friend WithEvents UnitComboBox As RenlevoControls.ComboBoxNC
    Friend WithEvents UnitComboBox2 As RenlevoControls.ComboBoxNC
    Friend WithEvents ValueComboBox As RenlevoControls.ComboBoxNC
    Friend WithEvents XAxisLine As RenlevoControls.HeadingLine

    Friend Function GetButtonOrange2() As RenlevoControls.ButtonOrange
        Return ButtonOrange2
    End Function
    Friend Function GetCheckBox01() As RenlevoControls.CheckBoxNC
        Return CheckBox01
    End Function
    Friend Function GetCheckBox02() As RenlevoControls.CheckBoxNC
        Return CheckBox02
    End Function
    Friend Function GetCheckBox03() As RenlevoControls.CheckBoxNC
        Return CheckBox03
    End Function
    Friend Function GetCheckBox1() As RenlevoControls.CheckBoxNC
        Return CheckBox1
    End Function
    Friend Function GetCheckBox104() As RenlevoControls.CheckBoxNC
        Return CheckBox104
    End Function
    Friend Function GetCheckBox4() As RenlevoControls.CheckBoxNC
        Return CheckBox4
    End Function
    Friend Function GetCheckBox5() As RenlevoControls.CheckBoxNC
        Return CheckBox5
    End Function
    Friend Function GetCheckBox6() As RenlevoControls.CheckBoxNC
        Return CheckBox6
    End Function
    Friend Function GetCheckBox62() As RenlevoControls.CheckBoxNC
        Return CheckBox62
    End Function
    Friend Function GetCheckBox7() As RenlevoControls.CheckBoxNC
        Return CheckBox7
    End Function
    Friend Function GetCheckBox82() As RenlevoControls.CheckBoxNC
        Return CheckBox82
    End Function
    Friend Function GetCheckBoxSlot10() As RenlevoControls.CheckBoxNC
        Return CheckBoxSlot10
    End Function
    Friend Function GetCheckBoxSlot11() As RenlevoControls.CheckBoxNC
        Return CheckBoxSlot11
    End Function
    Friend Function GetCheckBoxSlot12() As RenlevoControls.CheckBoxNC
        Return CheckBoxSlot12
    End Function
    Friend Function GetCheckBoxSlot13() As RenlevoControls.CheckBoxNC
        Return CheckBoxSlot13
    End Function
    Friend Function GetCheckBoxSlot39() As RenlevoControls.CheckBoxNC
        Return CheckBoxSlot39
    End Function
    Friend Function GetCheckBoxSlot42() As RenlevoControls.CheckBoxNC
        Return CheckBoxSlot42
    End Function
    Friend Function GetCheckBoxSlot43() As RenlevoControls.CheckBoxNC
        Return CheckBoxSlot43
    End Function
    Friend Function GetCheckBoxSlot47() As RenlevoControls.CheckBoxNC
        Return CheckBoxSlot47
    End Function
    Friend Function GetCheckBoxSlot54() As RenlevoControls.CheckBoxNC
        Return CheckBoxSlot54
    End Function
    Friend Function GetCheckBoxSlot55() As RenlevoControls.CheckBoxNC
        Return CheckBoxSlot55
    End Function
    Friend Function GetCheckedList1() As System.Windows.Forms.CheckedListBox
        Return CheckedList1
    End Function
    Friend Function GetCheckedList2() As System.Windows.Forms.CheckedListBox
        Return CheckedList2
    End Function
    Friend Function GetCheckedList3() As System.Windows.Forms.CheckedListBox
        Return CheckedList3
    End Function
    Friend Function GetCheckedList4() As System.Windows.Forms.CheckedListBox
        Return CheckedList4
    End Function
    Friend Function GetCheckedListBox1() As System.Windows.Forms.CheckedListBox
        Return CheckedListBox1
    End Function
    Friend Function GetComboBox8() As RenlevoControls.ComboBoxNC
        Return ComboBox8
    End Function
    Friend Function GetComboBox9() As RenlevoControls.ComboBoxNC
        Return ComboBox9
    End Function
    Friend Function GetComboBoxSlot048() As RenlevoControls.ComboBoxNC
        Return ComboBoxSlot048
    End Function
    Friend Function GetComboBoxSlot08() As RenlevoControls.ComboBoxNC
        Return ComboBoxSlot08
    End Function
    Friend Function GetFirstTextBox() As RenlevoControls.TextBoxNC
        Return FirstTextBox
    End Function
    Friend Function GetFourthTextBox() As RenlevoControls.TextBoxNC
        Return FourthTextBox
    End Function
    Friend Function GetListBox1() As RenlevoControls.ListBoxNC
        Return ListBox1
    End Function
    Friend Function GetMainSplitContainer2() As System.Windows.Forms.SplitContainer
        Return MainSplitContainer2
    End Function
    Friend Function GetNcPanel() As RenlevoControls.PanelNC
        Return NcPanel
    End Function
    Friend Function GetOkButton() As RenlevoControls.ButtonNC
        Return OkButton
    End Function
    Friend Function GetPanel09() As RenlevoControls.PanelNC
        Return Panel09
    End Function
    Friend Function GetPanel72() As RenlevoControls.PanelNC
        Return Panel72
    End Function
    Friend Function GetPanel92() As RenlevoControls.PanelNC
        Return Panel92
    End Function
    Friend Function GetPanelSlot16() As RenlevoControls.PanelNC
        Return PanelSlot16
    End Function
    Friend Function GetPanelSlot34() As RenlevoControls.PanelNC
        Return PanelSlot34
    End Function
    Friend Function GetSecondTextBox() As RenlevoControls.TextBoxNC
        Return SecondTextBox
    End Function
    Friend Function GetSpinBox01() As RenlevoControls.SpinBoxNC
        Return SpinBox01
    End Function
    Friend Function GetSpinBox02() As RenlevoControls.SpinBoxNC
        Return SpinBox02
    End Function
    Friend Function GetSpinBox03() As RenlevoControls.SpinBoxNC
        Return SpinBox03
    End Function
    Friend Function GetSpinBox1() As RenlevoControls.SpinBoxNC
        Return SpinBox1
    End Function
    Friend Function GetSpinBox102() As RenlevoControls.SpinBoxNC
        Return SpinBox102
    End Function
    Friend Function GetSpinBox2() As RenlevoControls.SpinBoxNC
        Return SpinBox2
    End Function
    Friend Function GetSpinBoxSlot03() As RenlevoControls.SpinBoxNC
        Return SpinBoxSlot03
    End Function
    Friend Function GetSpinBoxSlot41() As RenlevoControls.SpinBoxNC
        Return SpinBoxSlot41
    End Function
    Friend Function GetSpinBoxSlot45() As RenlevoControls.SpinBoxNC
        Return SpinBoxSlot45
    End Function
    Friend Function GetTextBox01() As RenlevoControls.TextBoxNC
        Return TextBox01
    End Function
    Friend Function GetTextBox02() As RenlevoControls.TextBoxNC
        Return TextBox02
    End Function
    Friend Function GetTextBox03() As RenlevoControls.TextBoxNC
        Return TextBox03
    End Function
    Friend Function GetTextBox04() As RenlevoControls.TextBoxNC
        Return TextBox04
    End Function
    Friend Function GetTextBox05() As RenlevoControls.TextBoxNC
        Return TextBox05
    End Function
    Friend Function GetTextBox06() As RenlevoControls.TextBoxNC
        Return TextBox06
    End Function
    Friend Function GetTextBox1() As RenlevoControls.TextBoxNC
        Return TextBox1
    End Function
    Friend Function GetTextBox12() As RenlevoControls.TextBoxNC
        Return TextBox12
    End Function
    Friend Function GetTextBox2() As RenlevoControls.TextBoxNC
        Return TextBox2
    End Function
    Friend Function GetTextBoxSlot38() As RenlevoControls.TextBoxNC
        Return TextBoxSlot38
    End Function
    Friend Function GetTextBoxSlot48() As RenlevoControls.TextBoxNC
        Return TextBoxSlot48
    End Function
    Friend Function GetThirdSpinBox() As RenlevoControls.SpinBoxNC
        Return ThirdSpinBox
    End Function
    Friend Function GetThirdTextBox() As RenlevoControls.TextBoxNC
        Return ThirdTextBox
    End Function
    Friend Sub SetListBox1(ByVal value As RenlevoControls.ListBoxNC)
        ListBox1 = value
    End Sub

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me._components = New System.ComponentModel.Container()
        Me._checkTitleRight1 = New RenlevoControls.CheckBoxNC()
        Me._checkTitleRight2 = New RenlevoControls.CheckBoxNC()
        Me._btnTitleLeft2Shift = New RenlevoControls.ButtonNC()
        Me._comboTitleLeft2 = New RenlevoControls.ComboBoxNC()
        Me._btnTitleLeft2Font = New RenlevoControls.ButtonNC()
        Me._btnTitleLeft1Shift = New RenlevoControls.ButtonNC()
        Me._comboTitleLeft1 = New RenlevoControls.ComboBoxNC()
        Me._btnTitleLeft1Font = New RenlevoControls.ButtonNC()
        Me._checkTitleLeft1 = New RenlevoControls.CheckBoxNC()
        Me._checkTitleLeft2 = New RenlevoControls.CheckBoxNC()
        Me._spinBorderTop = New RenlevoControls.SpinBoxNC()
        Me._spinBorderBottom = New RenlevoControls.SpinBoxNC()
        Me._spinBorderRight = New RenlevoControls.SpinBoxNC()
        Me._spinBorderLeft = New RenlevoControls.SpinBoxNC()
        Me._tabButton12 = New RenlevoControls.ButtonOrange()
        Me._tabPage12Main = New System.Windows.Forms.TabPage()
        Me._tabPanel12 = New RenlevoControls.PanelLabelTop()
        Me._tabButton15 = New RenlevoControls.ButtonOrange()
        Me._tabButton14 = New RenlevoControls.ButtonOrange()
        Me._tabButton13 = New RenlevoControls.ButtonOrange()
        Me._tabPage13Main = New System.Windows.Forms.TabPage()
        Me._tabPage14Main = New System.Windows.Forms.TabPage()
        Me._tabPage15Main = New System.Windows.Forms.TabPage()
        Me._tabPanel13 = New RenlevoControls.PanelLabelTop()
        Me._tabPanel14 = New RenlevoControls.PanelLabelTop()
        Me._tabPanel15 = New RenlevoControls.PanelLabelTop()
        Me._tabButton16 = New RenlevoControls.ButtonOrange()
        Me._tabPage16Main = New System.Windows.Forms.TabPage()
        Me._tabPanel16 = New RenlevoControls.PanelLabelTop()
        Me._spinIntTransparency = New RenlevoControls.SpinBoxNC()
        Me._spinBgTransparency = New RenlevoControls.SpinBoxNC()
        Me.tsm2Item10 = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsm2Item11 = New System.Windows.Forms.ToolStripMenuItem()
        Me.spinLegendMarginLeft = New RenlevoControls.SpinBoxNC()
        Me.label167 = New RenlevoControls.LabelNC()
        Me.panel7 = New RenlevoControls.PanelNC()
        Me.spinExNumGroups = New RenlevoControls.SpinBoxNC()
        Me.headingUnderline50 = New RenlevoControls.HeadingUnderline()
        Me.label169 = New RenlevoControls.LabelNC()
        Me.panel8 = New RenlevoControls.PanelNC()
        Me.headingUnderline51 = New RenlevoControls.HeadingUnderline()
        Me.tabControlNc1 = New RenlevoControls.TabControlNC()
        Me.tabPage4 = New System.Windows.Forms.TabPage()
        Me.tabPage8 = New System.Windows.Forms.TabPage()
        Me.panelNc1 = New RenlevoControls.PanelNC()
        Me.panelNc111 = New RenlevoControls.PanelNC()
        Me.radioButton5 = New RenlevoControls.RadioButtonNC()
        Me.radioButton14 = New RenlevoControls.RadioButtonNC()
        Me.radioButton9 = New RenlevoControls.RadioButtonNC()
        Me.radioButton4 = New RenlevoControls.RadioButtonNC()
        Me.radioButton18 = New RenlevoControls.RadioButtonNC()
        Me.radioButton13 = New RenlevoControls.RadioButtonNC()
        Me.radioButton8 = New RenlevoControls.RadioButtonNC()
        Me.radioButton21 = New RenlevoControls.RadioButtonNC()
        Me.radioButton20 = New RenlevoControls.RadioButtonNC()
        Me.radioButton19 = New RenlevoControls.RadioButtonNC()
        Me.radioButton3 = New RenlevoControls.RadioButtonNC()
        Me.radioButton2 = New RenlevoControls.RadioButtonNC()
        Me.radioButton1 = New RenlevoControls.RadioButtonNC()
        Me.radioButton17 = New RenlevoControls.RadioButtonNC()
        Me.radioButton16 = New RenlevoControls.RadioButtonNC()
        Me.radioButton15 = New RenlevoControls.RadioButtonNC()
        Me.radioButton12 = New RenlevoControls.RadioButtonNC()
        Me.radioButton11 = New RenlevoControls.RadioButtonNC()
        Me.radioButton10 = New RenlevoControls.RadioButtonNC()
        Me.radioButton7 = New RenlevoControls.RadioButtonNC()
        Me.radioButton6 = New RenlevoControls.RadioButtonNC()
        Me.rectangleShape1 = New Microsoft.VisualBasic.PowerPacks.RectangleShape()
        Me.panelNc115 = New RenlevoControls.PanelNC()
        Me.spinGLabelSymbolSizeI = New RenlevoControls.SpinBoxNC()
        Me.btnGLabelFontI = New RenlevoControls.ButtonNC()
        Me.panelNc120 = New RenlevoControls.PanelNC()
        Me.panelNc127 = New RenlevoControls.PanelNC()
        Me.headingUnderline25 = New RenlevoControls.HeadingUnderline()
        Me.panelNc128 = New RenlevoControls.PanelNC()
        Me.textBoxRefLineY2 = New RenlevoControls.TextBoxNC()
        Me.labelNc38 = New RenlevoControls.LabelNC()
        Me.textBoxRefLineX2 = New RenlevoControls.TextBoxNC()
        Me.labelNc43 = New RenlevoControls.LabelNC()
        Me.textBoxRefLineY1 = New RenlevoControls.TextBoxNC()
        Me.labelNc44 = New RenlevoControls.LabelNC()
        Me.textBoxRefLineX1 = New RenlevoControls.TextBoxNC()
        Me.btnRefLine = New RenlevoControls.SplitButton()
        Me.btnAddLine = New RenlevoControls.ButtonNC()
        Me.HeadingUnderline02 = New RenlevoControls.HeadingUnderline()
        Me.LabelNC01 = New RenlevoControls.LabelNC()
        Me.LabelNC02 = New RenlevoControls.LabelNC()
        Me.HeadingUnderline01 = New RenlevoControls.HeadingUnderline()
        Me.CheckBox01 = New RenlevoControls.CheckBoxNC()
        Me.Panel01 = New RenlevoControls.PanelNC()
        Me.SplitButton01 = New RenlevoControls.SplitButton()
        Me.SpinBox01 = New RenlevoControls.SpinBoxNC()
        Me.LabelNC03 = New RenlevoControls.LabelNC()
        Me.SplitButton02 = New RenlevoControls.SplitButton()
        Me.CheckBox02 = New RenlevoControls.CheckBoxNC()
        Me.Panel02 = New RenlevoControls.PanelNC()
        Me.ContextMenu01 = New System.Windows.Forms.ContextMenuStrip(Me._components)
        Me.MenuItem01 = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItem02 = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItem03 = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItem04 = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItem05 = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItem06 = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItem07 = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItem08 = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItem09 = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItem10 = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItem11 = New System.Windows.Forms.ToolStripMenuItem()
        Me.SpinBox02 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox03 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox04 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox05 = New RenlevoControls.SpinBoxNC()
        Me.ContextMenu02 = New System.Windows.Forms.ContextMenuStrip(Me._components)
        Me.MenuItem12 = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItem13 = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItem14 = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItem15 = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItem16 = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItem17 = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItem18 = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItem19 = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItem20 = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItem21 = New System.Windows.Forms.ToolStripMenuItem()
        Me.radioButton25 = New RenlevoControls.RadioButtonNC()
        Me.radioButton24 = New RenlevoControls.RadioButtonNC()
        Me.radioButton23 = New RenlevoControls.RadioButtonNC()
        Me.radioButton22 = New RenlevoControls.RadioButtonNC()
        Me.checkLegendSymbolDisplay = New RenlevoControls.CheckBoxNC()
        Me.spinLegendSpacingAfter = New RenlevoControls.SpinBoxNC()
        Me.label216 = New RenlevoControls.LabelNC()
        Me.spinLegendSpacingBefore = New RenlevoControls.SpinBoxNC()
        Me.label217 = New RenlevoControls.LabelNC()
        Me.panelNc134 = New RenlevoControls.PanelNC()
        Me.headingUnderline65 = New RenlevoControls.HeadingUnderline()
        Me.label218 = New RenlevoControls.LabelNC()
        Me.spinLegendMarginRight = New RenlevoControls.SpinBoxNC()
        Me.label219 = New RenlevoControls.LabelNC()
        Me.label220 = New RenlevoControls.LabelNC()
        Me.spinLegendMarginTop = New RenlevoControls.SpinBoxNC()
        Me.panelNc136 = New RenlevoControls.PanelNC()
        Me.headingUnderline67 = New RenlevoControls.HeadingUnderline()
        Me.spinLegendMarginBottom = New RenlevoControls.SpinBoxNC()
        Me.label229 = New RenlevoControls.LabelNC()
        Me.spinLegMargInBetweenColumns = New RenlevoControls.SpinBoxNC()
        Me.spinLegMargInBottom = New RenlevoControls.SpinBoxNC()
        Me.spinLegMargInTop = New RenlevoControls.SpinBoxNC()
        Me.spinLegMargInRight = New RenlevoControls.SpinBoxNC()
        Me.spinLegMargInLeft = New RenlevoControls.SpinBoxNC()
        Me.dropDownLegendVertSpacingGrp = New RenlevoControls.ComboBoxNC()
        Me.labelNc64 = New RenlevoControls.LabelNC()
        Me.dropDownLegendUseSizeGrp = New RenlevoControls.ComboBoxNC()
        Me.labelNc41 = New RenlevoControls.LabelNC()
        Me.dropDownLegendDispSymGrp = New RenlevoControls.ComboBoxNC()
        Me.labelNc65 = New RenlevoControls.LabelNC()
        Me.checkGLabelCustomSize = New RenlevoControls.CheckBoxNC()
        Me.panelNc137 = New RenlevoControls.PanelNC()
        Me.checkLegendShowGroups = New RenlevoControls.CheckBoxNC()
        Me.panelNc135 = New RenlevoControls.PanelNC()
        Me.label203 = New RenlevoControls.LabelNC()
        Me.spinLegendMargSymText = New RenlevoControls.SpinBoxNC()
        Me.dropDownNumLegendColumns = New RenlevoControls.ComboBoxNC()
        Me.label230 = New RenlevoControls.LabelNC()
        Me.labelNc58 = New RenlevoControls.LabelNC()
        Me.dropDownLegendEntryOrder = New RenlevoControls.ComboBoxNC()
        Me.checkLegendNewColGroup = New RenlevoControls.CheckBoxNC()
        Me.label231 = New RenlevoControls.LabelNC()
        Me.panelNc139 = New RenlevoControls.PanelNC()
        Me.checkLegendShowTitle2 = New RenlevoControls.CheckBoxNC()
        Me.panelNc101 = New RenlevoControls.PanelNC()
        Me.btnLegend2Shift = New RenlevoControls.ButtonNC()
        Me.comboLegend2 = New RenlevoControls.ComboBoxNC()
        Me.btnLegend2Font = New RenlevoControls.ButtonNC()
        Me.checkLegendShowTitle = New RenlevoControls.CheckBoxNC()
        Me.panelNc141 = New RenlevoControls.PanelNC()
        Me.spinGLabVSpace = New RenlevoControls.SpinBoxNC()
        Me.checkLegendVSpaceGroup = New RenlevoControls.CheckBoxNC()
        Me.spinLegendMargBetweenRows = New RenlevoControls.SpinBoxNC()
        Me.label174 = New RenlevoControls.LabelNC()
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
        Me.btnGLabelShift = New RenlevoControls.ButtonNC()
        Me.checkGLabelCustomLabel = New RenlevoControls.CheckBoxNC()
        Me.checkGLabelCustomFont = New RenlevoControls.CheckBoxNC()
        Me.checkGLabelCustomLayout = New RenlevoControls.CheckBoxNC()
        Me.spinGLabelSymbolSize = New RenlevoControls.SpinBoxNC()
        Me.dropDownGLabelColorSource = New RenlevoControls.ComboBoxNC()
        Me.menuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.menuFile = New System.Windows.Forms.ToolStripMenuItem()
        Me.menuFileNew = New System.Windows.Forms.ToolStripMenuItem()
        Me.toolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.menuFileLoad = New System.Windows.Forms.ToolStripMenuItem()
        Me.menuFileSave = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFileSeparator15 = New System.Windows.Forms.ToolStripSeparator()
        Me.menuFileOk = New System.Windows.Forms.ToolStripMenuItem()
        Me.menuHelp = New System.Windows.Forms.ToolStripMenuItem()
        Me.menuHelpPlot = New System.Windows.Forms.ToolStripMenuItem()
        Me.panelHelp = New RenlevoControls.PanelNC()
        Me.menuFileCancel = New System.Windows.Forms.ToolStripMenuItem()
        Me.btnHelp = New RenlevoControls.ButtonOrange()
        Me.panelSymbols = New RenlevoControls.PanelNC()
        Me.headingUnderline31 = New RenlevoControls.HeadingUnderline()
        Me.headingLine9 = New RenlevoControls.HeadingLine()
        Me.panelNc113 = New RenlevoControls.PanelNC()
        Me.headingUnderline32 = New RenlevoControls.HeadingUnderline()
        Me.panelNc117 = New RenlevoControls.PanelNC()
        Me.labelNc63 = New RenlevoControls.LabelNC()
        Me.dropDownInteriorObjects = New RenlevoControls.ComboBoxNC()
        Me.headingUnderline40 = New RenlevoControls.HeadingUnderline()
        Me.labelNc62 = New RenlevoControls.LabelNC()
        Me.dropDownDataType = New RenlevoControls.ComboBoxNC()
        Me.labelNc68 = New RenlevoControls.LabelNC()
        Me.dropDownGroupDisplay = New RenlevoControls.ComboBoxNC()
        Me.comboInteriorObjectsRadius = New RenlevoControls.ComboBoxNC()
        Me.labelNc69 = New RenlevoControls.LabelNC()
        Me.panel15 = New RenlevoControls.PanelNC()
        Me.headingUnderline1 = New RenlevoControls.HeadingUnderline()
        Me.labelNc70 = New RenlevoControls.LabelNC()
        Me.dropDownDirection = New RenlevoControls.ComboBoxNC()
        Me.comboReferenceAngle = New RenlevoControls.ComboBoxNC()
        Me.labelNc72 = New RenlevoControls.LabelNC()
        Me.comboInteriorObjectsBins = New RenlevoControls.ComboBoxNC()
        Me.labelNc71 = New RenlevoControls.LabelNC()
        Me.comboRosePetalWidth = New RenlevoControls.ComboBoxNC()
        Me.labelNc75 = New RenlevoControls.LabelNC()
        Me.comboHistogramBasePercent = New RenlevoControls.ComboBoxNC()
        Me.labelNc74 = New RenlevoControls.LabelNC()
        Me.comboNumRadialAxes = New RenlevoControls.ComboBoxNC()
        Me.labelNc78 = New RenlevoControls.LabelNC()
        Me.panelNc126 = New RenlevoControls.PanelNC()
        Me.btnInteriorObjectFills = New RenlevoControls.ButtonNC()
        Me.checkShowInteriorObjectBorders = New RenlevoControls.CheckBoxNC()
        Me.panelNc125 = New RenlevoControls.PanelNC()
        Me.btnInteriorObjectBorders = New RenlevoControls.ButtonNC()
        Me.checkShowInteriorObjectFills = New RenlevoControls.CheckBoxNC()
        Me.btnRadialAxesLine = New RenlevoControls.SplitButton()
        Me.checkExYIntsOnly = New RenlevoControls.CheckBoxNC()
        Me.spinExNumPoints = New RenlevoControls.SpinBoxNC()
        Me.comboExYMax = New RenlevoControls.ComboBoxNC()
        Me.comboExYMin = New RenlevoControls.ComboBoxNC()
        Me.btnExNewData = New RenlevoControls.ButtonNC()
        Me.checkBackgroundFrame = New RenlevoControls.CheckBoxNC()
        Me.btnBackgroundFrame = New RenlevoControls.SplitButton()
        Me.checkBackgroundFill = New RenlevoControls.CheckBoxNC()
        Me.checkInteriorFill = New RenlevoControls.CheckBoxNC()
        Me.panelPicBox = New RenlevoControls.PanelNC()
        Me.checkExActualSize = New RenlevoControls.CheckBoxNC()
        Me.btnExDetach = New RenlevoControls.ButtonOrange()
        Me.panelCurvedExHide = New RenlevoControls.PanelCurvedNC()
        Me.btnExHide = New RenlevoControls.ButtonNC()
        Me.btnDetach = New RenlevoControls.ButtonNC()
        Me.dropDownShowLegend = New RenlevoControls.ComboBoxNC()
        Me.richTextBoxNotes = New System.Windows.Forms.RichTextBox()
        Me.btnAlternateBinFill2 = New RenlevoControls.SplitButton()
        Me.checkShowAlternateBinFill = New RenlevoControls.CheckBoxNC()
        Me.btnAlternateBinFill1 = New RenlevoControls.SplitButton()
        Me.panelNc157 = New RenlevoControls.PanelNC()
        Me.labelNc87 = New RenlevoControls.LabelNC()
        Me.labelNc86 = New RenlevoControls.LabelNC()
        Me.panelNc160 = New RenlevoControls.PanelNC()
        Me.headingUnderline45 = New RenlevoControls.HeadingUnderline()
        Me.panelNc124 = New RenlevoControls.PanelNC()
        Me.labelNc81 = New RenlevoControls.LabelNC()
        Me.comboReferenceCircleRadius = New RenlevoControls.ComboBoxNC()
        Me.btnReferenceCircle = New RenlevoControls.SplitButton()
        Me.checkShowReferenceCircle = New RenlevoControls.CheckBoxNC()
        Me.checkShowReferenceCircleMinorTickmarks = New RenlevoControls.CheckBoxNC()
        Me.panelNc162 = New RenlevoControls.PanelNC()
        Me.btnReferenceCircleMinorTickmarkFormat = New RenlevoControls.ButtonNC()
        Me.checkShowReferenceCircleMajorTickmarks = New RenlevoControls.CheckBoxNC()
        Me.panelNc121 = New RenlevoControls.PanelNC()
        Me.btnReferenceCircleMajorTickmarkFormat = New RenlevoControls.ButtonNC()
        Me.panelNc163 = New RenlevoControls.PanelNC()
        Me.btnReferenceCircleLabelFont = New RenlevoControls.ButtonNC()
        Me.checkShowReferenceCircleLabels = New RenlevoControls.CheckBoxNC()
        Me.comboReferenceCircleNumMinorTicks = New RenlevoControls.ComboBoxNC()
        Me.labelNc95 = New RenlevoControls.LabelNC()
        Me.comboReferenceCircleNumMajorTicks = New RenlevoControls.ComboBoxNC()
        Me.labelNc94 = New RenlevoControls.LabelNC()
        Me.comboReferenceCircleLabelRadiusAdd = New RenlevoControls.ComboBoxNC()
        Me.labelNc96 = New RenlevoControls.LabelNC()
        Me.dropDownLegendSymbolColorFrom = New RenlevoControls.ComboBoxNC()
        Me.labelNc97 = New RenlevoControls.LabelNC()
        Me.comboBinOffset = New RenlevoControls.ComboBoxNC()
        Me.labelNc98 = New RenlevoControls.LabelNC()
        Me.panelNc165 = New RenlevoControls.PanelNC()
        Me.headingUnderline47 = New RenlevoControls.HeadingUnderline()
        Me.panelNc161 = New RenlevoControls.PanelNC()
        Me.btnMagnitudeCircles = New RenlevoControls.SplitButton()
        Me.checkShowMagnitudeCircles = New RenlevoControls.CheckBoxNC()
        Me.panelNc154 = New RenlevoControls.PanelNC()
        Me.labelNc90 = New RenlevoControls.LabelNC()
        Me.labelNc91 = New RenlevoControls.LabelNC()
        Me.spinMagnitudeLabelShiftVertical = New RenlevoControls.SpinBoxNC()
        Me.spinMagnitudeLabelShiftHorizontal = New RenlevoControls.SpinBoxNC()
        Me.panelNc158 = New RenlevoControls.PanelNC()
        Me.btnMagnitudeLine = New RenlevoControls.SplitButton()
        Me.comboMagnitudeLabelAngle = New RenlevoControls.ComboBoxNC()
        Me.labelNc89 = New RenlevoControls.LabelNC()
        Me.checkShowMagnitudeLine = New RenlevoControls.CheckBoxNC()
        Me.labelNc85 = New RenlevoControls.LabelNC()
        Me.btnMagnitudeLabelFont = New RenlevoControls.ButtonNC()
        Me.checkShowMagnitudeLabels = New RenlevoControls.CheckBoxNC()
        Me.comboNumMagnitudeCircles = New RenlevoControls.ComboBoxNC()
        Me.labelNc79 = New RenlevoControls.LabelNC()
        Me.dropDownMagnitudeType = New RenlevoControls.ComboBoxNC()
        Me.labelNc83 = New RenlevoControls.LabelNC()
        Me.dropDownVLabelColorSource = New RenlevoControls.ComboBoxNC()
        Me.btnVLabelShift = New RenlevoControls.ButtonNC()
        Me.btnVLabelFont = New RenlevoControls.ButtonNC()
        Me.btnLegendEntryOrderDown = New RenlevoControls.ButtonNC()
        Me.btnLegendEntryOrderUp = New RenlevoControls.ButtonNC()
        Me.radioExampleCustom = New RenlevoControls.RadioButtonNC()
        Me.radioExampleAuto = New RenlevoControls.RadioButtonNC()
        Me.btnRefCircleLabelFormat = New RenlevoControls.ButtonNC()
        Me.btnMagLabelFormat = New RenlevoControls.ButtonNC()
        Me.menuHelpCommonComponents = New System.Windows.Forms.ToolStripMenuItem()
        Me.checkCancelInteractive = New RenlevoControls.CheckBoxNC()
        Me._btnMeanLines = New RenlevoControls.ButtonNC()
        Me._comboMeanLineRadius = New RenlevoControls.ComboBoxNC()
        Me._btnMeanSymbols = New RenlevoControls.ButtonNC()
        Me._comboMeanSymbolRadius = New RenlevoControls.ComboBoxNC()
        Me._checkShowMeanLines = New RenlevoControls.CheckBoxNC()
        Me._checkShowMeanSymbols = New RenlevoControls.CheckBoxNC()
        Me._checkShowSymbols = New RenlevoControls.CheckBoxNC()
        Me._comboBinOffsetData = New RenlevoControls.ComboBoxNC()
        Me._comboRawDataWidth = New RenlevoControls.ComboBoxNC()
        Me._comboRawDataRadius = New RenlevoControls.ComboBoxNC()
        Me._btnSymbols = New RenlevoControls.ButtonNC()
        Me._comboRawDataBins = New RenlevoControls.ComboBoxNC()
        Me._comboInteriorObjectsMax = New RenlevoControls.ComboBoxNC()
        Me._dropDownTLabelShowSymbols = New RenlevoControls.ComboBoxNC()
        Me._textBoxLegendSeparator = New RenlevoControls.TextBoxNC()
        Me._dropDownLegendLabelOrder = New RenlevoControls.ComboBoxNC()
        Me._checkShowByGroups = New RenlevoControls.CheckBoxNC()
        Me._listBoxTrendLines = New System.Windows.Forms.CheckedListBox()
        Me._btnLegendTitleLayoutTrend = New RenlevoControls.ButtonNC()
        Me._btnLegendTitleFontTrend = New RenlevoControls.ButtonNC()
        Me._textBoxLegendTitleTrend = New RenlevoControls.TextBoxNC()
        Me._checkLegendTitleTrend = New RenlevoControls.CheckBoxNC()
        Me._spinTLabVSpace = New RenlevoControls.SpinBoxNC()
        Me._checkLegendVSpaceTrend = New RenlevoControls.CheckBoxNC()
        Me._checkLegendNewColTrend = New RenlevoControls.CheckBoxNC()
        Me.spinTLabelLengthI = New RenlevoControls.SpinBoxNC()
        Me.panelNc89 = New RenlevoControls.PanelNC()
        Me.spinTLabelWidthI = New RenlevoControls.SpinBoxNC()
        Me.panelNc88 = New RenlevoControls.PanelNC()
        Me.btnTLabelShiftI = New RenlevoControls.ButtonNC()
        Me.panelNc87 = New RenlevoControls.PanelNC()
        Me.btnTLabelFontI = New RenlevoControls.ButtonNC()
        Me.comboTrendLineLabel = New RenlevoControls.ComboBoxNC()
        Me.label185 = New RenlevoControls.LabelNC()
        Me.checkTLabelCustomLength = New RenlevoControls.CheckBoxNC()
        Me.checkTLabelCustomWidth = New RenlevoControls.CheckBoxNC()
        Me.checkTLabelCustomLayout = New RenlevoControls.CheckBoxNC()
        Me.checkTLabelCustomFont = New RenlevoControls.CheckBoxNC()
        Me.headingUnderline52 = New RenlevoControls.HeadingUnderline()
        Me.panel9 = New RenlevoControls.PanelNC()
        Me.panelNc76 = New RenlevoControls.PanelNC()
        Me.spinTLabelWidth = New RenlevoControls.SpinBoxNC()
        Me.label187 = New RenlevoControls.LabelNC()
        Me.spinTLabelLength = New RenlevoControls.SpinBoxNC()
        Me.label178 = New RenlevoControls.LabelNC()
        Me.labelNc40 = New RenlevoControls.LabelNC()
        Me.dropDownTLabelWidthSource = New RenlevoControls.ComboBoxNC()
        Me.headingUnderline56 = New RenlevoControls.HeadingUnderline()
        Me.panel10 = New RenlevoControls.PanelNC()
        Me.label191 = New RenlevoControls.LabelNC()
        Me.dropDownTLabelColorSource = New RenlevoControls.ComboBoxNC()
        Me.btnTLabelShift = New RenlevoControls.ButtonNC()
        Me.btnTLabelFont = New RenlevoControls.ButtonNC()
        Me.headingUnderline57 = New RenlevoControls.HeadingUnderline()
        Me.tabPage5 = New System.Windows.Forms.TabPage()
        Me.tabPage6 = New System.Windows.Forms.TabPage()
        Me.panelNc82 = New RenlevoControls.PanelNC()
        Me.panelNc98 = New RenlevoControls.PanelNC()
        Me.panelNc99 = New RenlevoControls.PanelNC()
        Me.panelNc130 = New RenlevoControls.PanelNC()
        Me.btnLegendTitleLayoutRefSym = New RenlevoControls.ButtonNC()
        Me.btnLegendTitleFontRefSym = New RenlevoControls.ButtonNC()
        Me.textBoxLegendTitleRefSym = New RenlevoControls.TextBoxNC()
        Me.checkLegendTitleRefSym = New RenlevoControls.CheckBoxNC()
        Me.panelNc144 = New RenlevoControls.PanelNC()
        Me.spinRLabVSpace = New RenlevoControls.SpinBoxNC()
        Me.checkLegendVSpaceRefSym = New RenlevoControls.CheckBoxNC()
        Me.checkLegendNewColRefSym = New RenlevoControls.CheckBoxNC()
        Me.panelNc140 = New RenlevoControls.PanelNC()
        Me.spinSLabelSize = New RenlevoControls.SpinBoxNC()
        Me.label222 = New RenlevoControls.LabelNC()
        Me.checkSLabelCustomSize = New RenlevoControls.CheckBoxNC()
        Me.textBoxRefSymbolLabel = New RenlevoControls.TextBoxNC()
        Me.panelNc102 = New RenlevoControls.PanelNC()
        Me.btnSLabelShiftI = New RenlevoControls.ButtonNC()
        Me.panelNc119 = New RenlevoControls.PanelNC()
        Me.btnSLabelFontI = New RenlevoControls.ButtonNC()
        Me.label205 = New RenlevoControls.LabelNC()
        Me.checkSLabCustomLayout = New RenlevoControls.CheckBoxNC()
        Me.checkSLabCustomFont = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxNC8 = New RenlevoControls.CheckBoxNC()
        Me.CheckedListBox1 = New System.Windows.Forms.CheckedListBox()
        Me.LabelNC1 = New RenlevoControls.LabelNC()
        Me.HeadingUnderline2 = New RenlevoControls.HeadingUnderline()
        Me.LabelNC2 = New RenlevoControls.LabelNC()
        Me.SpinBoxNC1 = New RenlevoControls.SpinBoxNC()
        Me.ComboBoxNC1 = New RenlevoControls.ComboBoxNC()
        Me.LabelNC3 = New RenlevoControls.LabelNC()
        Me.ComboBoxNC2 = New RenlevoControls.ComboBoxNC()
        Me.LabelNC4 = New RenlevoControls.LabelNC()
        Me.PanelNC2 = New RenlevoControls.PanelNC()
        Me.LabelNC5 = New RenlevoControls.LabelNC()
        Me.ComboBoxNC3 = New RenlevoControls.ComboBoxNC()
        Me.ButtonNC1 = New RenlevoControls.ButtonNC()
        Me.ButtonNC2 = New RenlevoControls.ButtonNC()
        Me.HeadingUnderline3 = New RenlevoControls.HeadingUnderline()
        Me.PanelNC3 = New RenlevoControls.PanelNC()
        Me.PanelNC4 = New RenlevoControls.PanelNC()
        Me.CheckedListBox2 = New System.Windows.Forms.CheckedListBox()
        Me.PanelNC5 = New RenlevoControls.PanelNC()
        Me.PanelNC6 = New RenlevoControls.PanelNC()
        Me.ButtonNC3 = New RenlevoControls.ButtonNC()
        Me.ButtonNC4 = New RenlevoControls.ButtonNC()
        Me.TextBoxNC1 = New RenlevoControls.TextBoxNC()
        Me.CheckBoxNC1 = New RenlevoControls.CheckBoxNC()
        Me.PanelNC7 = New RenlevoControls.PanelNC()
        Me.SpinBoxNC2 = New RenlevoControls.SpinBoxNC()
        Me.CheckBoxNC2 = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxNC3 = New RenlevoControls.CheckBoxNC()
        Me.TextBoxNC2 = New RenlevoControls.TextBoxNC()
        Me.PanelNC8 = New RenlevoControls.PanelNC()
        Me.SpinBoxNC3 = New RenlevoControls.SpinBoxNC()
        Me.PanelNC9 = New RenlevoControls.PanelNC()
        Me.SpinBoxNC4 = New RenlevoControls.SpinBoxNC()
        Me.PanelNC10 = New RenlevoControls.PanelNC()
        Me.ButtonNC5 = New RenlevoControls.ButtonNC()
        Me.PanelNC11 = New RenlevoControls.PanelNC()
        Me.ButtonNC6 = New RenlevoControls.ButtonNC()
        Me.LabelNC6 = New RenlevoControls.LabelNC()
        Me.CheckBoxNC4 = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxNC5 = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxNC6 = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxNC7 = New RenlevoControls.CheckBoxNC()
        Me.HeadingUnderline4 = New RenlevoControls.HeadingUnderline()
        Me.PanelNC12 = New RenlevoControls.PanelNC()
        Me.PanelNC13 = New RenlevoControls.PanelNC()
        Me.SpinBoxNC5 = New RenlevoControls.SpinBoxNC()
        Me.LabelNC7 = New RenlevoControls.LabelNC()
        Me.SpinBoxNC6 = New RenlevoControls.SpinBoxNC()
        Me.LabelNC8 = New RenlevoControls.LabelNC()
        Me.LabelNC9 = New RenlevoControls.LabelNC()
        Me.ComboBoxNC4 = New RenlevoControls.ComboBoxNC()
        Me.HeadingUnderline5 = New RenlevoControls.HeadingUnderline()
        Me._panelButtons = New RenlevoControls.PanelNC()
        Me._btnCancel = New RenlevoControls.ButtonNC()
        Me._btnOk = New RenlevoControls.ButtonNC()
        Me._tabButton7 = New RenlevoControls.ButtonOrange()
        Me._tabButton10 = New RenlevoControls.ButtonOrange()
        Me._tabButton5 = New RenlevoControls.ButtonOrange()
        Me._tabButton4 = New RenlevoControls.ButtonOrange()
        Me._tabButton6 = New RenlevoControls.ButtonOrange()
        Me._tabButton8 = New RenlevoControls.ButtonOrange()
        Me._tabButton9 = New RenlevoControls.ButtonOrange()
        Me._tabButton3 = New RenlevoControls.ButtonOrange()
        Me._tabButton1 = New RenlevoControls.ButtonOrange()
        Me._tabButton2 = New RenlevoControls.ButtonOrange()
        Me._tabPage1Main = New System.Windows.Forms.TabPage()
        Me._tabPanel1 = New RenlevoControls.PanelLabelTop()
        Me._tabPage2Main = New System.Windows.Forms.TabPage()
        Me._tabPanel2 = New RenlevoControls.PanelLabelTop()
        Me._tabPage4Main = New System.Windows.Forms.TabPage()
        Me._tabPanel4 = New RenlevoControls.PanelLabelTop()
        Me._tabPage6Main = New System.Windows.Forms.TabPage()
        Me._tabPanel6 = New RenlevoControls.PanelLabelTop()
        Me._tabPage7Main = New System.Windows.Forms.TabPage()
        Me._tabPanel7 = New RenlevoControls.PanelLabelTop()
        Me._tabPage8Main = New System.Windows.Forms.TabPage()
        Me._tabPanel8 = New RenlevoControls.PanelLabelTop()
        Me._tabPage9Main = New System.Windows.Forms.TabPage()
        Me._tabPanel9 = New RenlevoControls.PanelLabelTop()
        Me._tabPage10Main = New System.Windows.Forms.TabPage()
        Me._tabPanel10 = New RenlevoControls.PanelLabelTop()
        Me._tabPage11Main = New System.Windows.Forms.TabPage()
        Me._tabPanel11 = New RenlevoControls.PanelLabelTop()
        Me.PanelFormBack1 = New RenlevoControls.PanelFormBack()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.SplitContainer2 = New System.Windows.Forms.SplitContainer()
        Me.PanelBlueBorder1 = New RenlevoControls.PanelBlueBorder()
        Me.TabButtonsPanel = New RenlevoControls.PanelNC()
        Me.PanelBlueBorder2 = New RenlevoControls.PanelBlueBorder()
        Me.Panel_Buttons = New RenlevoControls.PanelNC()
        Me.Btn_Cancel = New RenlevoControls.ButtonNC()
        Me.Btn_OK = New RenlevoControls.ButtonNC()
        Me.TabButton_7 = New RenlevoControls.ButtonOrange()
        Me.TabButton_10 = New RenlevoControls.ButtonOrange()
        Me.TabButton_5 = New RenlevoControls.ButtonOrange()
        Me.TabButton_4 = New RenlevoControls.ButtonOrange()
        Me.TabButton_6 = New RenlevoControls.ButtonOrange()
        Me.TabButton_8 = New RenlevoControls.ButtonOrange()
        Me.TabButton_9 = New RenlevoControls.ButtonOrange()
        Me.TabButton_3 = New RenlevoControls.ButtonOrange()
        Me.TabButton_1 = New RenlevoControls.ButtonOrange()
        Me.TabButton_2 = New RenlevoControls.ButtonOrange()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage_1 = New System.Windows.Forms.TabPage()
        Me.TabPanel_1 = New RenlevoControls.PanelLabelTop()
        Me.TabPage_2 = New System.Windows.Forms.TabPage()
        Me.TabPanel_2 = New RenlevoControls.PanelLabelTop()
        Me.TabPage_4 = New System.Windows.Forms.TabPage()
        Me.TabPanel_4 = New RenlevoControls.PanelLabelTop()
        Me.TabPage_6 = New System.Windows.Forms.TabPage()
        Me.TabPanel_6 = New RenlevoControls.PanelLabelTop()
        Me.TabPage_7 = New System.Windows.Forms.TabPage()
        Me.TabPanel_7 = New RenlevoControls.PanelLabelTop()
        Me.TabPage_8 = New System.Windows.Forms.TabPage()
        Me.TabPanel_8 = New RenlevoControls.PanelLabelTop()
        Me.TabPage_9 = New System.Windows.Forms.TabPage()
        Me.TabPanel_9 = New RenlevoControls.PanelLabelTop()
        Me.TabPage_10 = New System.Windows.Forms.TabPage()
        Me.TabPanel_10 = New RenlevoControls.PanelLabelTop()
        Me.TabPage_11 = New System.Windows.Forms.TabPage()
        Me.TabPanel_11 = New RenlevoControls.PanelLabelTop()
        Me.Panel4 = New RenlevoControls.PanelNC()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me._components)
        Me.PanelBlueTop1 = New RenlevoControls.PanelBlueTop()
        Me.Label1 = New RenlevoControls.LabelNC()
        Me.Label2 = New RenlevoControls.LabelNC()
        Me.HeadingLine3 = New RenlevoControls.HeadingLine()
        Me.HeadingUnderline27 = New RenlevoControls.HeadingUnderline()
        Me.HeadingUnderline28 = New RenlevoControls.HeadingUnderline()
        Me.Label3 = New RenlevoControls.LabelNC()
        Me.Label4 = New RenlevoControls.LabelNC()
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
        Me.Btn_BackgroundFill = New RenlevoControls.SplitButton()
        Me.TabPage_5 = New System.Windows.Forms.TabPage()
        Me.TabButton_11 = New RenlevoControls.ButtonOrange()
        Me.TabPanel_5 = New RenlevoControls.PanelLabelTop()
        Me.TabPage_3 = New System.Windows.Forms.TabPage()
        Me.TabPanel_3 = New RenlevoControls.PanelLabelTop()
        Me.PanelNC33 = New RenlevoControls.PanelNC()
        Me.HeadingUnderline35 = New RenlevoControls.HeadingUnderline()
        Me.PanelNC30 = New RenlevoControls.PanelNC()
        Me.HeadingUnderline34 = New RenlevoControls.HeadingUnderline()
        Me.PanelNC21 = New RenlevoControls.PanelNC()
        Me.HeadingUnderline33 = New RenlevoControls.HeadingUnderline()
        Me.Btn_TitleBottom2Shift = New RenlevoControls.ButtonNC()
        Me.Btn_TitleTop1Shift = New RenlevoControls.ButtonNC()
        Me.Btn_TitleBottom1Shift = New RenlevoControls.ButtonNC()
        Me.Btn_TitleTop2Shift = New RenlevoControls.ButtonNC()
        Me.Btn_LegendShift = New RenlevoControls.ButtonNC()
        Me.Panel1 = New RenlevoControls.PanelNC()
        Me.Label150 = New RenlevoControls.LabelNC()
        Me.Label149 = New RenlevoControls.LabelNC()
        Me.Label14 = New RenlevoControls.LabelNC()
        Me.HeadingUnderline11 = New RenlevoControls.HeadingUnderline()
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
        Me.TabButton_12 = New RenlevoControls.ButtonOrange()
        Me.TabPage_12 = New System.Windows.Forms.TabPage()
        Me.TabPanel_12 = New RenlevoControls.PanelLabelTop()
        Me.PanelBlueBorder3 = New RenlevoControls.PanelBlueBorder()
        Me.PanelNC37 = New RenlevoControls.PanelNC()
        Me.PanelNC32 = New RenlevoControls.PanelNC()
        Me.PanelNC31 = New RenlevoControls.PanelNC()
        Me.PanelNC28 = New RenlevoControls.PanelNC()
        Me.PanelNC15 = New RenlevoControls.PanelNC()
        Me.PanelNC39 = New RenlevoControls.PanelNC()
        Me.PanelNC38 = New RenlevoControls.PanelNC()
        Me.PanelNC61 = New RenlevoControls.PanelNC()
        Me.TabButton_15 = New RenlevoControls.ButtonOrange()
        Me.TabButton_14 = New RenlevoControls.ButtonOrange()
        Me.TabButton_13 = New RenlevoControls.ButtonOrange()
        Me.TabPage_13 = New System.Windows.Forms.TabPage()
        Me.TabPage_14 = New System.Windows.Forms.TabPage()
        Me.TabPage_15 = New System.Windows.Forms.TabPage()
        Me.TabPanel_13 = New RenlevoControls.PanelLabelTop()
        Me.TabPanel_14 = New RenlevoControls.PanelLabelTop()
        Me.TabPanel_15 = New RenlevoControls.PanelLabelTop()
        Me.PanelNC69 = New RenlevoControls.PanelNC()
        Me.HeadingUnderline26 = New RenlevoControls.HeadingUnderline()
        Me.PanelNC74 = New RenlevoControls.PanelNC()
        Me.HeadingUnderline29 = New RenlevoControls.HeadingUnderline()
        Me.TabButton_16 = New RenlevoControls.ButtonOrange()
        Me.TabPage_16 = New System.Windows.Forms.TabPage()
        Me.TabPanel_16 = New RenlevoControls.PanelLabelTop()
        Me.HeadingUnderline42 = New RenlevoControls.HeadingUnderline()
        Me.Spin_IntTransparency = New RenlevoControls.SpinBoxNC()
        Me.Spin_BGTransparency = New RenlevoControls.SpinBoxNC()
        Me.Label20 = New RenlevoControls.LabelNC()
        Me.HeadingUnderline44 = New RenlevoControls.HeadingUnderline()
        Me.Label162 = New RenlevoControls.LabelNC()
        Me.Label163 = New RenlevoControls.LabelNC()
        Me.HeadingUnderline43 = New RenlevoControls.HeadingUnderline()
        Me.Check_LegendFrame = New RenlevoControls.CheckBoxNC()
        Me.PanelNC107 = New RenlevoControls.PanelNC()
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
        Me.Spin_ExNumGroups = New RenlevoControls.SpinBoxNC()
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
        Me.TextBox_RefLineY2 = New RenlevoControls.TextBoxNC()
        Me.TextBox_RefLineX2 = New RenlevoControls.TextBoxNC()
        Me.TextBox_RefLineY1 = New RenlevoControls.TextBoxNC()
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
        Me.Panel2 = New RenlevoControls.PanelNC()
        Me.HeadingUnderline38 = New RenlevoControls.HeadingUnderline()
        Me.Btn_GLabelShift = New RenlevoControls.ButtonNC()
        Me.Check_GLabelCustomLabel = New RenlevoControls.CheckBoxNC()
        Me.Check_GLabelCustomFont = New RenlevoControls.CheckBoxNC()
        Me.Check_GLabelCustomLayout = New RenlevoControls.CheckBoxNC()
        Me.Panel5 = New RenlevoControls.PanelNC()
        Me.Label179 = New RenlevoControls.LabelNC()
        Me.Label180 = New RenlevoControls.LabelNC()
        Me.Spin_GLabelSymbolSize = New RenlevoControls.SpinBoxNC()
        Me.HeadingUnderline39 = New RenlevoControls.HeadingUnderline()
        Me.Label173 = New RenlevoControls.LabelNC()
        Me.DropDown_GLabelColorSource = New RenlevoControls.ComboBoxNC()
        Me.PanelNC86 = New RenlevoControls.PanelNC()
        Me.PanelNC85 = New RenlevoControls.PanelNC()
        Me.PanelNC84 = New RenlevoControls.PanelNC()
        Me.PanelNC92 = New RenlevoControls.PanelNC()
        Me.Radio_25 = New RenlevoControls.RadioButtonNC()
        Me.Radio_24 = New RenlevoControls.RadioButtonNC()
        Me.Radio_23 = New RenlevoControls.RadioButtonNC()
        Me.Radio_22 = New RenlevoControls.RadioButtonNC()
        Me.Check_LegendSymbolDisplay = New RenlevoControls.CheckBoxNC()
        Me.Spin_LegendSpacingAfter = New RenlevoControls.SpinBoxNC()
        Me.Spin_LegendSpacingBefore = New RenlevoControls.SpinBoxNC()
        Me.Spin_LegendMarginRight = New RenlevoControls.SpinBoxNC()
        Me.Spin_LegendMarginTop = New RenlevoControls.SpinBoxNC()
        Me.Spin_LegendMarginBottom = New RenlevoControls.SpinBoxNC()
        Me.Spin_LegMargInBetweenColumns = New RenlevoControls.SpinBoxNC()
        Me.Spin_LegMargInBottom = New RenlevoControls.SpinBoxNC()
        Me.Spin_LegMargInTop = New RenlevoControls.SpinBoxNC()
        Me.Spin_LegMargInRight = New RenlevoControls.SpinBoxNC()
        Me.Spin_LegMargInLeft = New RenlevoControls.SpinBoxNC()
        Me.DropDown_LegendVertSpacingGrp = New RenlevoControls.ComboBoxNC()
        Me.DropDown_LegendUseSizeGrp = New RenlevoControls.ComboBoxNC()
        Me.DropDown_LegendDispSymGrp = New RenlevoControls.ComboBoxNC()
        Me.Check_GLabelCustomSize = New RenlevoControls.CheckBoxNC()
        Me.Check_LegendShowGroups = New RenlevoControls.CheckBoxNC()
        Me.Spin_LegendMargSymText = New RenlevoControls.SpinBoxNC()
        Me.DropDown_NumLegendColumns = New RenlevoControls.ComboBoxNC()
        Me.DropDown_LegendEntryOrder = New RenlevoControls.ComboBoxNC()
        Me.Check_LegendNewColGroup = New RenlevoControls.CheckBoxNC()
        Me.Check_LegendShowTitle2 = New RenlevoControls.CheckBoxNC()
        Me.Btn_Legend2Shift = New RenlevoControls.ButtonNC()
        Me.Combo_Legend2 = New RenlevoControls.ComboBoxNC()
        Me.Btn_Legend2Font = New RenlevoControls.ButtonNC()
        Me.Check_LegendShowTitle = New RenlevoControls.CheckBoxNC()
        Me.Spin_GLabVSpace = New RenlevoControls.SpinBoxNC()
        Me.Check_LegendVSpaceGroup = New RenlevoControls.CheckBoxNC()
        Me.Spin_LegendMargBetweenRows = New RenlevoControls.SpinBoxNC()
        Me.ListBox_GroupLegend = New System.Windows.Forms.CheckedListBox()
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
        Me.PanelNC22 = New RenlevoControls.PanelNC()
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
        Me.Btn_LegendOrderDown = New RenlevoControls.ButtonNC()
        Me.Btn_LegendOrderUp = New RenlevoControls.ButtonNC()
        Me.Label107 = New RenlevoControls.LabelNC()
        Me.Btn_DeleteLine = New RenlevoControls.ButtonNC()
        Me.Btn_DeleteSymbol = New RenlevoControls.ButtonNC()
        Me.Btn_DeleteComment = New RenlevoControls.ButtonNC()
        Me.PanelNC66 = New RenlevoControls.PanelNC()
        Me.Btn_PaintDown = New RenlevoControls.ButtonNC()
        Me.Btn_PaintUp = New RenlevoControls.ButtonNC()
        Me.ListBox_DrawOrder = New RenlevoControls.ListBoxNC()
        Me.Label111 = New RenlevoControls.LabelNC()
        Me.HeadingLine4 = New RenlevoControls.HeadingLine()
        Me.ShapeContainer2 = New Microsoft.VisualBasic.PowerPacks.ShapeContainer()
        Me.Btn_PaintLast = New RenlevoControls.ButtonNC()
        Me.Btn_PaintFirst = New RenlevoControls.ButtonNC()
        Me.Label108 = New RenlevoControls.LabelNC()
        Me.LabelNC23 = New RenlevoControls.LabelNC()
        Me.LabelNC22 = New RenlevoControls.LabelNC()
        Me.LabelNC24 = New RenlevoControls.LabelNC()
        Me.LabelNC27 = New RenlevoControls.LabelNC()
        Me.LabelNC25 = New RenlevoControls.LabelNC()
        Me.HeadingUnderline6 = New RenlevoControls.HeadingUnderline()
        Me.HeadingLine2 = New RenlevoControls.HeadingLine()
        Me.Check_ExYIntsOnly = New RenlevoControls.CheckBoxNC()
        Me.LabelNC32 = New RenlevoControls.LabelNC()
        Me.Spin_ExNumPoints = New RenlevoControls.SpinBoxNC()
        Me.LabelNC52 = New RenlevoControls.LabelNC()
        Me.Combo_ExYMax = New RenlevoControls.ComboBoxNC()
        Me.LabelNC60 = New RenlevoControls.LabelNC()
        Me.Combo_ExYMin = New RenlevoControls.ComboBoxNC()
        Me.PanelNC24 = New RenlevoControls.PanelNC()
        Me.HeadingUnderline9 = New RenlevoControls.HeadingUnderline()
        Me.Btn_ExNewData = New RenlevoControls.ButtonNC()
        Me.PanelNC67 = New RenlevoControls.PanelNC()
        Me.HeadingUnderline10 = New RenlevoControls.HeadingUnderline()
        Me.Check_BackgroundFrame = New RenlevoControls.CheckBoxNC()
        Me.PanelNC68 = New RenlevoControls.PanelNC()
        Me.Btn_BackgroundFrame = New RenlevoControls.SplitButton()
        Me.PanelNC70 = New RenlevoControls.PanelNC()
        Me.HeadingUnderline30 = New RenlevoControls.HeadingUnderline()
        Me.Check_BackgroundFill = New RenlevoControls.CheckBoxNC()
        Me.PanelNC80 = New RenlevoControls.PanelNC()
        Me.LabelNC33 = New RenlevoControls.LabelNC()
        Me.Check_InteriorFill = New RenlevoControls.CheckBoxNC()
        Me.PanelNC71 = New RenlevoControls.PanelNC()
        Me.SplitContainer3 = New System.Windows.Forms.SplitContainer()
        Me.PanelBlueBorder4 = New RenlevoControls.PanelBlueBorder()
        Me.PanelNC104 = New RenlevoControls.PanelNC()
        Me.PicBox = New RenlevoControls.PictureBoxNC()
        Me.Panel_PicBox = New RenlevoControls.PanelNC()
        Me.Check_ExActualSize = New RenlevoControls.CheckBoxNC()
        Me.Btn_ExDetach = New RenlevoControls.ButtonOrange()
        Me.PanelCurved_ExHide = New RenlevoControls.PanelCurvedNC()
        Me.Btn_ExHide = New RenlevoControls.ButtonNC()
        Me.PanelNC108 = New RenlevoControls.PanelNC()
        Me.PanelBlueBorder6 = New RenlevoControls.PanelBlueBorder()
        Me.PanelNC105 = New RenlevoControls.PanelNC()
        Me.Btn_Detach = New RenlevoControls.ButtonNC()
        Me.LabelNC61 = New RenlevoControls.LabelNC()
        Me.DropDown_ShowLegend = New RenlevoControls.ComboBoxNC()
        Me.PanelNC110 = New RenlevoControls.PanelNC()
        Me.PanelNC112 = New RenlevoControls.PanelNC()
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
        Me.Panel_Symbols = New RenlevoControls.PanelNC()
        Me.DropDown_InteriorObjects = New RenlevoControls.ComboBoxNC()
        Me.DropDown_DataType = New RenlevoControls.ComboBoxNC()
        Me.DropDown_GroupDisplay = New RenlevoControls.ComboBoxNC()
        Me.Combo_InteriorObjectsRadius = New RenlevoControls.ComboBoxNC()
        Me.DropDown_Direction = New RenlevoControls.ComboBoxNC()
        Me.Combo_ReferenceAngle = New RenlevoControls.ComboBoxNC()
        Me.Combo_InteriorObjectsBins = New RenlevoControls.ComboBoxNC()
        Me.Combo_RosePetalWidth = New RenlevoControls.ComboBoxNC()
        Me.Combo_HistogramBasePercent = New RenlevoControls.ComboBoxNC()
        Me.Combo_NumRadialAxes = New RenlevoControls.ComboBoxNC()
        Me.Btn_InteriorObjectFills = New RenlevoControls.ButtonNC()
        Me.Check_ShowInteriorObjectBorders = New RenlevoControls.CheckBoxNC()
        Me.Btn_InteriorObjectBorders = New RenlevoControls.ButtonNC()
        Me.Check_ShowInteriorObjectFills = New RenlevoControls.CheckBoxNC()
        Me.Btn_RadialAxesLine = New RenlevoControls.SplitButton()
        Me.Btn_AlternateBinFill2 = New RenlevoControls.SplitButton()
        Me.Check_ShowAlternateBinFill = New RenlevoControls.CheckBoxNC()
        Me.Btn_AlternateBinFill1 = New RenlevoControls.SplitButton()
        Me.Combo_ReferenceCircleRadius = New RenlevoControls.ComboBoxNC()
        Me.Btn_ReferenceCircle = New RenlevoControls.SplitButton()
        Me.Check_ShowReferenceCircle = New RenlevoControls.CheckBoxNC()
        Me.Check_ShowReferenceCircleMinorTickmarks = New RenlevoControls.CheckBoxNC()
        Me.Btn_ReferenceCircleMinorTickmarkFormat = New RenlevoControls.ButtonNC()
        Me.Check_ShowReferenceCircleMajorTickmarks = New RenlevoControls.CheckBoxNC()
        Me.Btn_ReferenceCircleMajorTickmarkFormat = New RenlevoControls.ButtonNC()
        Me.Btn_ReferenceCircleLabelFont = New RenlevoControls.ButtonNC()
        Me.Check_ShowReferenceCircleLabels = New RenlevoControls.CheckBoxNC()
        Me.Combo_ReferenceCircleNumMinorTicks = New RenlevoControls.ComboBoxNC()
        Me.Combo_ReferenceCircleNumMajorTicks = New RenlevoControls.ComboBoxNC()
        Me.Combo_ReferenceCircleLabelRadiusAdd = New RenlevoControls.ComboBoxNC()
        Me.DropDown_LegendSymbolColorFrom = New RenlevoControls.ComboBoxNC()
        Me.Combo_BinOffset = New RenlevoControls.ComboBoxNC()
        Me.Btn_MagnitudeCircles = New RenlevoControls.SplitButton()
        Me.Check_ShowMagnitudeCircles = New RenlevoControls.CheckBoxNC()
        Me.Spin_MagnitudeLabelShiftVertical = New RenlevoControls.SpinBoxNC()
        Me.Spin_MagnitudeLabelShiftHorizontal = New RenlevoControls.SpinBoxNC()
        Me.Btn_MagnitudeLine = New RenlevoControls.SplitButton()
        Me.Combo_MagnitudeLabelAngle = New RenlevoControls.ComboBoxNC()
        Me.Check_ShowMagnitudeLine = New RenlevoControls.CheckBoxNC()
        Me.Btn_MagnitudeLabelFont = New RenlevoControls.ButtonNC()
        Me.Check_ShowMagnitudeLabels = New RenlevoControls.CheckBoxNC()
        Me.Combo_NumMagnitudeCircles = New RenlevoControls.ComboBoxNC()
        Me.DropDown_MagnitudeType = New RenlevoControls.ComboBoxNC()
        Me.PanelNC123 = New RenlevoControls.PanelNC()
        Me.Btn_MeanLines = New RenlevoControls.ButtonNC()
        Me.LabelNC77 = New RenlevoControls.LabelNC()
        Me.Combo_MeanLineRadius = New RenlevoControls.ComboBoxNC()
        Me.PanelNC122 = New RenlevoControls.PanelNC()
        Me.Btn_MeanSymbols = New RenlevoControls.ButtonNC()
        Me.LabelNC76 = New RenlevoControls.LabelNC()
        Me.Combo_MeanSymbolRadius = New RenlevoControls.ComboBoxNC()
        Me.Check_ShowMeanLines = New RenlevoControls.CheckBoxNC()
        Me.Check_ShowMeanSymbols = New RenlevoControls.CheckBoxNC()
        Me.PanelNC164 = New RenlevoControls.PanelNC()
        Me.HeadingUnderline41 = New RenlevoControls.HeadingUnderline()
        Me.Check_ShowSymbols = New RenlevoControls.CheckBoxNC()
        Me.PanelNC116 = New RenlevoControls.PanelNC()
        Me.Combo_BinOffsetData = New RenlevoControls.ComboBoxNC()
        Me.LabelNC99 = New RenlevoControls.LabelNC()
        Me.LabelNC82 = New RenlevoControls.LabelNC()
        Me.Combo_RawDataWidth = New RenlevoControls.ComboBoxNC()
        Me.LabelNC80 = New RenlevoControls.LabelNC()
        Me.Combo_RawDataRadius = New RenlevoControls.ComboBoxNC()
        Me.Btn_Symbols = New RenlevoControls.ButtonNC()
        Me.LabelNC73 = New RenlevoControls.LabelNC()
        Me.Combo_RawDataBins = New RenlevoControls.ComboBoxNC()
        Me.LabelNC100 = New RenlevoControls.LabelNC()
        Me.LabelNC84 = New RenlevoControls.LabelNC()
        Me.Combo_InteriorObjectsMax = New RenlevoControls.ComboBoxNC()
        Me.PanelNC153 = New RenlevoControls.PanelNC()
        Me.HeadingUnderline48 = New RenlevoControls.HeadingUnderline()
        Me.LabelNC92 = New RenlevoControls.LabelNC()
        Me.TabControl2 = New System.Windows.Forms.TabControl()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.PanelNC97 = New RenlevoControls.PanelNC()
        Me.PanelNC100 = New RenlevoControls.PanelNC()
        Me.DropDown_TLabelShowSymbols = New RenlevoControls.ComboBoxNC()
        Me.Label225 = New RenlevoControls.LabelNC()
        Me.TextBox_LegendSeparator = New RenlevoControls.TextBoxNC()
        Me.Label223 = New RenlevoControls.LabelNC()
        Me.DropDown_LegendLabelOrder = New RenlevoControls.ComboBoxNC()
        Me.Label204 = New RenlevoControls.LabelNC()
        Me.Check_ShowByGroups = New RenlevoControls.CheckBoxNC()
        Me.ListBox_TrendLines = New System.Windows.Forms.CheckedListBox()
        Me.PanelNC91 = New RenlevoControls.PanelNC()
        Me.PanelNC114 = New RenlevoControls.PanelNC()
        Me.Btn_LegendTitleLayoutTrend = New RenlevoControls.ButtonNC()
        Me.Btn_LegendTitleFontTrend = New RenlevoControls.ButtonNC()
        Me.TextBox_LegendTitleTrend = New RenlevoControls.TextBoxNC()
        Me.Check_LegendTitleTrend = New RenlevoControls.CheckBoxNC()
        Me.PanelNC142 = New RenlevoControls.PanelNC()
        Me.Spin_TLabVSpace = New RenlevoControls.SpinBoxNC()
        Me.Check_LegendVSpaceTrend = New RenlevoControls.CheckBoxNC()
        Me.Check_LegendNewColTrend = New RenlevoControls.CheckBoxNC()
        Me.PanelNC90 = New RenlevoControls.PanelNC()
        Me.Spin_TLabelLengthI = New RenlevoControls.SpinBoxNC()
        Me.Spin_TLabelWidthI = New RenlevoControls.SpinBoxNC()
        Me.Btn_TLabelShiftI = New RenlevoControls.ButtonNC()
        Me.Btn_TLabelFontI = New RenlevoControls.ButtonNC()
        Me.Combo_TrendLineLabel = New RenlevoControls.ComboBoxNC()
        Me.Check_TLabelCustomLength = New RenlevoControls.CheckBoxNC()
        Me.Check_TLabelCustomWidth = New RenlevoControls.CheckBoxNC()
        Me.Check_TLabelCustomLayout = New RenlevoControls.CheckBoxNC()
        Me.Check_TLabelCustomFont = New RenlevoControls.CheckBoxNC()
        Me.Spin_TLabelWidth = New RenlevoControls.SpinBoxNC()
        Me.Spin_TLabelLength = New RenlevoControls.SpinBoxNC()
        Me.DropDown_TLabelWidthSource = New RenlevoControls.ComboBoxNC()
        Me.DropDown_TLabelColorSource = New RenlevoControls.ComboBoxNC()
        Me.Btn_TLabelShift = New RenlevoControls.ButtonNC()
        Me.Btn_TLabelFont = New RenlevoControls.ButtonNC()
        Me.Btn_LegendTitleLayoutRefSym = New RenlevoControls.ButtonNC()
        Me.Btn_LegendTitleFontRefSym = New RenlevoControls.ButtonNC()
        Me.TextBox_LegendTitleRefSym = New RenlevoControls.TextBoxNC()
        Me.Check_LegendTitleRefSym = New RenlevoControls.CheckBoxNC()
        Me.Spin_RLabVSpace = New RenlevoControls.SpinBoxNC()
        Me.Check_LegendVSpaceRefSym = New RenlevoControls.CheckBoxNC()
        Me.Check_LegendNewColRefSym = New RenlevoControls.CheckBoxNC()
        Me.Spin_SLabelSymbolSizeI = New RenlevoControls.SpinBoxNC()
        Me.Check_SLabelCustomSize = New RenlevoControls.CheckBoxNC()
        Me.TextBox_RefSymbolLabel = New RenlevoControls.TextBoxNC()
        Me.Btn_SLabelShiftI = New RenlevoControls.ButtonNC()
        Me.Btn_SLabelFontI = New RenlevoControls.ButtonNC()
        Me.Check_SLabCustomLayout = New RenlevoControls.CheckBoxNC()
        Me.Check_SLabCustomFont = New RenlevoControls.CheckBoxNC()
        Me.ListBox_LegendExtraSymbols = New System.Windows.Forms.CheckedListBox()
        Me.HeadingUnderline62 = New RenlevoControls.HeadingUnderline()
        Me.Panel14 = New RenlevoControls.PanelNC()
        Me.Label215 = New RenlevoControls.LabelNC()
        Me.HeadingUnderline61 = New RenlevoControls.HeadingUnderline()
        Me.Label221 = New RenlevoControls.LabelNC()
        Me.Spin_SLabelSymbolSize = New RenlevoControls.SpinBoxNC()
        Me.DropDown_LegendUseSizeRefSym = New RenlevoControls.ComboBoxNC()
        Me.LabelNC67 = New RenlevoControls.LabelNC()
        Me.DropDown_LegendDispSymRefSym = New RenlevoControls.ComboBoxNC()
        Me.LabelNC66 = New RenlevoControls.LabelNC()
        Me.Panel16 = New RenlevoControls.PanelNC()
        Me.Label208 = New RenlevoControls.LabelNC()
        Me.DropDown_SLabelColorSource = New RenlevoControls.ComboBoxNC()
        Me.Btn_SLabelShift = New RenlevoControls.ButtonNC()
        Me.Btn_SLabelFont = New RenlevoControls.ButtonNC()
        Me.HeadingUnderline63 = New RenlevoControls.HeadingUnderline()
        Me.PanelNC78 = New RenlevoControls.PanelNC()
        Me.PanelNC79 = New RenlevoControls.PanelNC()
        Me.ListBox_LegendExtraLines = New System.Windows.Forms.CheckedListBox()
        Me.PanelNC81 = New RenlevoControls.PanelNC()
        Me.PanelNC118 = New RenlevoControls.PanelNC()
        Me.Btn_LegendTitleLayoutValue = New RenlevoControls.ButtonNC()
        Me.Btn_LegendTitleFontValue = New RenlevoControls.ButtonNC()
        Me.TextBox_LegendTitleValue = New RenlevoControls.TextBoxNC()
        Me.Check_LegendTitleValue = New RenlevoControls.CheckBoxNC()
        Me.PanelNC143 = New RenlevoControls.PanelNC()
        Me.Spin_VLabVSpace = New RenlevoControls.SpinBoxNC()
        Me.Check_LegendVSpaceValue = New RenlevoControls.CheckBoxNC()
        Me.Check_LegendNewColValue = New RenlevoControls.CheckBoxNC()
        Me.TextBox_ValueLineLabel = New RenlevoControls.TextBoxNC()
        Me.PanelNC83 = New RenlevoControls.PanelNC()
        Me.Spin_VLabelLengthI = New RenlevoControls.SpinBoxNC()
        Me.PanelNC93 = New RenlevoControls.PanelNC()
        Me.Spin_VLabelWidthI = New RenlevoControls.SpinBoxNC()
        Me.PanelNC94 = New RenlevoControls.PanelNC()
        Me.Btn_VLabelShiftI = New RenlevoControls.ButtonNC()
        Me.PanelNC95 = New RenlevoControls.PanelNC()
        Me.Btn_VLabelFontI = New RenlevoControls.ButtonNC()
        Me.Label186 = New RenlevoControls.LabelNC()
        Me.Check_VLabCustomLength = New RenlevoControls.CheckBoxNC()
        Me.Check_VLabCustomWidth = New RenlevoControls.CheckBoxNC()
        Me.Check_VLabCustomLayout = New RenlevoControls.CheckBoxNC()
        Me.Check_VLabCustomFont = New RenlevoControls.CheckBoxNC()
        Me.HeadingUnderline58 = New RenlevoControls.HeadingUnderline()
        Me.Panel11 = New RenlevoControls.PanelNC()
        Me.PanelNC96 = New RenlevoControls.PanelNC()
        Me.Spin_VLabelWidth = New RenlevoControls.SpinBoxNC()
        Me.Label192 = New RenlevoControls.LabelNC()
        Me.Spin_VLabelLength = New RenlevoControls.SpinBoxNC()
        Me.Label193 = New RenlevoControls.LabelNC()
        Me.LabelNC54 = New RenlevoControls.LabelNC()
        Me.DropDown_VLabelWidthSource = New RenlevoControls.ComboBoxNC()
        Me.HeadingUnderline59 = New RenlevoControls.HeadingUnderline()
        Me.Panel13 = New RenlevoControls.PanelNC()
        Me.Label202 = New RenlevoControls.LabelNC()
        Me.DropDown_VLabelColorSource = New RenlevoControls.ComboBoxNC()
        Me.Btn_VLabelShift = New RenlevoControls.ButtonNC()
        Me.Btn_VLabelFont = New RenlevoControls.ButtonNC()
        Me.HeadingUnderline60 = New RenlevoControls.HeadingUnderline()
        Me.PanelNC133 = New RenlevoControls.PanelNC()
        Me.Btn_LegendEntryOrderDown = New RenlevoControls.ButtonNC()
        Me.Btn_LegendEntryOrderUp = New RenlevoControls.ButtonNC()
        Me.Label177 = New RenlevoControls.LabelNC()
        Me.HeadingUnderline64 = New RenlevoControls.HeadingUnderline()
        Me.Radio_ExampleCustom = New RenlevoControls.RadioButtonNC()
        Me.Radio_ExampleAuto = New RenlevoControls.RadioButtonNC()
        Me.Btn_RefCircleLabelFormat = New RenlevoControls.ButtonNC()
        Me.Btn_MagLabelFormat = New RenlevoControls.ButtonNC()
        Me.HeadingLine6 = New RenlevoControls.HeadingLine()
        Me.HeadingLine5 = New RenlevoControls.HeadingLine()
        Me.HeadingLine1 = New RenlevoControls.HeadingLine()
        Me.HeadingLine7 = New RenlevoControls.HeadingLine()
        Me.Menu_Help_CommonComponents = New System.Windows.Forms.ToolStripMenuItem()
        Me.Check_CancelInteractive = New RenlevoControls.CheckBoxNC()
        Me.listBoxGroupLegend = New System.Windows.Forms.CheckedListBox()
        Me.listBoxExtraLines = New System.Windows.Forms.CheckedListBox()
        Me.listBoxExtraSymbols = New System.Windows.Forms.CheckedListBox()
        Me.listBoxComment = New System.Windows.Forms.CheckedListBox()
        Me.textBoxLegendTitleGroup = New RenlevoControls.TextBoxNC()
        Me.checkLegendTitleGroup = New RenlevoControls.CheckBoxNC()
        Me.btnLegendTitleLayoutGroup = New RenlevoControls.ButtonNC()
        Me.btnLegendTitleFontGroup = New RenlevoControls.ButtonNC()
        Me.btnLegendOrderDown = New RenlevoControls.ButtonNC()
        Me.btnLegendOrderUp = New RenlevoControls.ButtonNC()
        Me.btnDeleteLine = New RenlevoControls.ButtonNC()
        Me.btnDeleteSymbol = New RenlevoControls.ButtonNC()
        Me.btnDeleteComment = New RenlevoControls.ButtonNC()
        Me.btnPaintDown = New RenlevoControls.ButtonNC()
        Me.btnPaintUp = New RenlevoControls.ButtonNC()
        Me.listBoxDrawOrder = New RenlevoControls.ListBoxNC()
        Me.btnPaintLast = New RenlevoControls.ButtonNC()
        Me.btnPaintFirst = New RenlevoControls.ButtonNC()
        Me.comboLegend = New RenlevoControls.ComboBoxNC()
        Me.btnLegendFont = New RenlevoControls.ButtonNC()
        Me.btnTitleTop1Font = New RenlevoControls.ButtonNC()
        Me.checkLegend = New RenlevoControls.CheckBoxNC()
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
        Me.tabPage5Main = New System.Windows.Forms.TabPage()
        Me.tabButton11 = New RenlevoControls.ButtonOrange()
        Me.tabPanel5 = New RenlevoControls.PanelLabelTop()
        Me.tabPage3Main = New System.Windows.Forms.TabPage()
        Me.tabPanel3 = New RenlevoControls.PanelLabelTop()
        Me.btnTitleBottom2Shift = New RenlevoControls.ButtonNC()
        Me.btnTitleTop1Shift = New RenlevoControls.ButtonNC()
        Me.btnTitleBottom1Shift = New RenlevoControls.ButtonNC()
        Me.btnTitleTop2Shift = New RenlevoControls.ButtonNC()
        Me.btnLegendShift = New RenlevoControls.ButtonNC()
        Me.btnTitleRight2Shift = New RenlevoControls.ButtonNC()
        Me.comboTitleRight2 = New RenlevoControls.ComboBoxNC()
        Me.btnTitleRight2Font = New RenlevoControls.ButtonNC()
        Me.btnTitleRight1Shift = New RenlevoControls.ButtonNC()
        Me.comboTitleRight1 = New RenlevoControls.ComboBoxNC()
        Me.btnTitleRight1Font = New RenlevoControls.ButtonNC()
        Me.AboutMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AngleComboBox = New RenlevoControls.ComboBoxNC()
        Me.ApplyButton = New RenlevoControls.ButtonNC()
        Me.AxesCheckBox = New RenlevoControls.CheckBoxNC()
        Me.BackButton = New RenlevoControls.ButtonNC()
        Me.BottomBlueBorderPanel = New RenlevoControls.PanelNC()
        Me.Button02 = New RenlevoControls.ButtonNC()
        Me.Button03 = New RenlevoControls.ButtonNC()
        Me.Button04 = New RenlevoControls.ButtonNC()
        Me.Button05 = New RenlevoControls.ButtonNC()
        Me.Button06 = New RenlevoControls.ButtonNC()
        Me.Button07 = New RenlevoControls.ButtonNC()
        Me.Button11 = New RenlevoControls.ButtonNC()
        Me.Button12 = New RenlevoControls.ButtonNC()
        Me.Button16 = New RenlevoControls.ButtonNC()
        Me.Button19 = New RenlevoControls.ButtonNC()
        Me.Button2 = New RenlevoControls.ButtonNC()
        Me.Button21 = New RenlevoControls.ButtonNC()
        Me.Button22 = New RenlevoControls.ButtonNC()
        Me.Button3 = New RenlevoControls.ButtonNC()
        Me.Button32 = New RenlevoControls.ButtonNC()
        Me.Button4 = New RenlevoControls.ButtonNC()
        Me.Button42 = New RenlevoControls.ButtonNC()
        Me.Button49 = New RenlevoControls.ButtonNC()
        Me.Button5 = New RenlevoControls.ButtonNC()
        Me.Button52 = New RenlevoControls.ButtonNC()
        Me.Button6 = New RenlevoControls.ButtonNC()
        Me.Button7 = New RenlevoControls.ButtonNC()
        Me.Button8 = New RenlevoControls.ButtonNC()
        Me.Button9 = New RenlevoControls.ButtonNC()
        Me.Button92 = New RenlevoControls.ButtonNC()
        Me.Button93 = New RenlevoControls.ButtonNC()
        Me.Button96 = New RenlevoControls.ButtonNC()
        Me.Button97 = New RenlevoControls.ButtonNC()
        Me.ButtonOrange2 = New RenlevoControls.ButtonOrange()
        Me.ButtonPanel = New RenlevoControls.PanelNC()
        Me.ButtonSlot024 = New RenlevoControls.ButtonNC()
        Me.ButtonSlot025 = New RenlevoControls.ButtonNC()
        Me.ButtonSlot026 = New RenlevoControls.ButtonNC()
        Me.ButtonSlot027 = New RenlevoControls.ButtonNC()
        Me.ButtonSlot032 = New RenlevoControls.ButtonNC()
        Me.ButtonSlot033 = New RenlevoControls.ButtonNC()
        Me.ButtonSlot034 = New RenlevoControls.ButtonNC()
        Me.ButtonSlot035 = New RenlevoControls.ButtonNC()
        Me.ButtonSlot05 = New RenlevoControls.ButtonNC()
        Me.ButtonSlot050 = New RenlevoControls.ButtonNC()
        Me.ButtonSlot051 = New RenlevoControls.ButtonNC()
        Me.ButtonSlot07 = New RenlevoControls.ButtonNC()
        Me.ButtonSlot078 = New RenlevoControls.ButtonNC()
        Me.ButtonSlot079 = New RenlevoControls.ButtonNC()
        Me.ButtonSlot080 = New RenlevoControls.ButtonNC()
        Me.ButtonSlot081 = New RenlevoControls.ButtonNC()
        Me.ButtonSlot082 = New RenlevoControls.ButtonNC()
        Me.ButtonSlot083 = New RenlevoControls.ButtonNC()
        Me.ButtonSlot084 = New RenlevoControls.ButtonNC()
        Me.ButtonSlot085 = New RenlevoControls.ButtonNC()
        Me.ButtonSlot086 = New RenlevoControls.ButtonNC()
        Me.ButtonSlot087 = New RenlevoControls.ButtonNC()
        Me.ButtonSlot098 = New RenlevoControls.ButtonNC()
        Me.ButtonSlot099 = New RenlevoControls.ButtonNC()
        Me.ButtonSlot102 = New RenlevoControls.ButtonNC()
        Me.ButtonSlot103 = New RenlevoControls.ButtonNC()
        Me.ButtonSlot104 = New RenlevoControls.ButtonNC()
        Me.ButtonSlot105 = New RenlevoControls.ButtonNC()
        Me.ButtonSlot108 = New RenlevoControls.ButtonNC()
        Me.ButtonSlot27 = New RenlevoControls.ButtonNC()
        Me.ButtonSlot28 = New RenlevoControls.ButtonNC()
        Me.ButtonSlot36 = New RenlevoControls.ButtonNC()
        Me.ButtonSlot37 = New RenlevoControls.ButtonNC()
        Me.ButtonSlot50 = New RenlevoControls.ButtonNC()
        Me.ButtonSlot52 = New RenlevoControls.ButtonNC()
        Me.CancelButtonOrange = New RenlevoControls.ButtonOrange()
        Me.ChartPanel2 = New RenlevoControls.PanelNC()
        Me.ChartPanel3 = New RenlevoControls.PanelNC()
        Me.CheckBox03 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox1 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox104 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox105 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox12 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox13 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox14 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox17 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox22 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox23 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox37 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox47 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox50 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox6 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox62 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox63 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox66 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox67 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox7 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox82 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox83 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox88 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox89 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox98 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox99 = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxSlot028 = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxSlot029 = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxSlot030 = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxSlot031 = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxSlot038 = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxSlot039 = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxSlot044 = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxSlot045 = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxSlot046 = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxSlot047 = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxSlot10 = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxSlot11 = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxSlot12 = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxSlot13 = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxSlot39 = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxSlot42 = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxSlot43 = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxSlot47 = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxSlot54 = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxSlot55 = New RenlevoControls.CheckBoxNC()
        Me.CheckedList1 = New System.Windows.Forms.CheckedListBox()
        Me.CheckedList2 = New System.Windows.Forms.CheckedListBox()
        Me.CheckedList3 = New System.Windows.Forms.CheckedListBox()
        Me.CheckedList4 = New System.Windows.Forms.CheckedListBox()
        Me.CloseButton = New RenlevoControls.ButtonNC()
        Me.CloseButton2 = New RenlevoControls.ButtonNC()
        Me.CloseButton3 = New RenlevoControls.ButtonNC()
        Me.ColorComboBox = New RenlevoControls.ComboBoxNC()
        Me.ComboBox01 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox1 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox11 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox2 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox23 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox25 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox27 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox29 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox3 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox31 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox4 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox45 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox5 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox50 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox51 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox512 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox53 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox54 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox55 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox58 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox59 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox6 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox7 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox74 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox75 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox8 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox80 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox81 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox9 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox94 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox95 = New RenlevoControls.ComboBoxNC()
        Me.ComboBoxSlot022 = New RenlevoControls.ComboBoxNC()
        Me.ComboBoxSlot023 = New RenlevoControls.ComboBoxNC()
        Me.ComboBoxSlot036 = New RenlevoControls.ComboBoxNC()
        Me.ComboBoxSlot037 = New RenlevoControls.ComboBoxNC()
        Me.ComboBoxSlot040 = New RenlevoControls.ComboBoxNC()
        Me.ComboBoxSlot041 = New RenlevoControls.ComboBoxNC()
        Me.ComboBoxSlot042 = New RenlevoControls.ComboBoxNC()
        Me.ComboBoxSlot043 = New RenlevoControls.ComboBoxNC()
        Me.ComboBoxSlot048 = New RenlevoControls.ComboBoxNC()
        Me.ComboBoxSlot049 = New RenlevoControls.ComboBoxNC()
        Me.ComboBoxSlot08 = New RenlevoControls.ComboBoxNC()
        Me.ComboBoxSlot100 = New RenlevoControls.ComboBoxNC()
        Me.ComboBoxSlot101 = New RenlevoControls.ComboBoxNC()
        Me.ComboBoxSlot106 = New RenlevoControls.ComboBoxNC()
        Me.ComboBoxSlot107 = New RenlevoControls.ComboBoxNC()
        Me.ComboBoxSlot22 = New RenlevoControls.ComboBoxNC()
        Me.ComboBoxSlot26 = New RenlevoControls.ComboBoxNC()
        Me.CurvedPanel = New RenlevoControls.PanelCurvedNC()
        Me.EighteenthRadioButton = New RenlevoControls.RadioButtonNC()
        Me.EighthPanel = New RenlevoControls.PanelNC()
        Me.EighthRadioButton = New RenlevoControls.RadioButtonNC()
        Me.EleventhRadioButton = New RenlevoControls.RadioButtonNC()
        Me.ExportButton = New RenlevoControls.ButtonNC()
        Me.ExportSplitButton = New RenlevoControls.SplitButton()
        Me.ExportSplitButton2 = New RenlevoControls.SplitButton()
        Me.ExtraSymbolSplitButton = New RenlevoControls.SplitButton()
        Me.FifteenthRadioButton = New RenlevoControls.RadioButtonNC()
        Me.FifthRadioButton = New RenlevoControls.RadioButtonNC()
        Me.FirstButton = New RenlevoControls.ButtonNC()
        Me.FirstRadioButton = New RenlevoControls.RadioButtonNC()
        Me.FirstSpinBox = New RenlevoControls.SpinBoxNC()
        Me.FirstTextBox = New RenlevoControls.TextBoxNC()
        Me.FontComboBox = New RenlevoControls.ComboBoxNC()
        Me.FooterPanel = New RenlevoControls.PanelNC()
        Me.FooterPanel2 = New RenlevoControls.PanelNC()
        Me.FourteenthRadioButton = New RenlevoControls.RadioButtonNC()
        Me.FourthRadioButton = New RenlevoControls.RadioButtonNC()
        Me.FourthTextBox = New RenlevoControls.TextBoxNC()
        Me.GridCheckBox = New RenlevoControls.CheckBoxNC()
        Me.InnerPanel = New RenlevoControls.PanelNC()
        Me.LabelsCheckBox = New RenlevoControls.CheckBoxNC()
        Me.LegendPanel = New RenlevoControls.PanelNC()
        Me.LegendPanel2 = New RenlevoControls.PanelNC()
        Me.ListBox1 = New RenlevoControls.ListBoxNC()
        Me.LogRadio = New RenlevoControls.RadioButtonNC()
        Me.MainCheckBox = New RenlevoControls.CheckBoxNC()
        Me.MainSplitContainer = New System.Windows.Forms.SplitContainer()
        Me.MainSplitContainer2 = New System.Windows.Forms.SplitContainer()
        Me.MainTabControl = New System.Windows.Forms.TabControl()
        Me.NcPanel = New RenlevoControls.PanelNC()
        Me.NextButton = New RenlevoControls.ButtonNC()
        Me.NineteenthRadioButton = New RenlevoControls.RadioButtonNC()
        Me.NinthRadioButton = New RenlevoControls.RadioButtonNC()
        Me.NoteComboBox = New RenlevoControls.ComboBoxNC()
        Me.NumGroupsBox = New RenlevoControls.SpinBoxNC()
        Me.OkButton = New RenlevoControls.ButtonNC()
        Me.OkButton2 = New RenlevoControls.ButtonNC()
        Me.OptionsPanel = New RenlevoControls.PanelNC()
        Me.OptionsPanel2 = New RenlevoControls.PanelNC()
        Me.OutlineShape = New Microsoft.VisualBasic.PowerPacks.RectangleShape()
        Me.Panel03 = New RenlevoControls.PanelNC()
        Me.Panel06 = New RenlevoControls.PanelNC()
        Me.Panel07 = New RenlevoControls.PanelNC()
        Me.Panel08 = New RenlevoControls.PanelNC()
        Me.Panel09 = New RenlevoControls.PanelNC()
        Me.Panel100 = New RenlevoControls.PanelNC()
        Me.Panel101 = New RenlevoControls.PanelNC()
        Me.Panel122 = New RenlevoControls.PanelNC()
        Me.Panel18 = New RenlevoControls.PanelNC()
        Me.Panel20 = New RenlevoControls.PanelNC()
        Me.Panel22 = New RenlevoControls.PanelNC()
        Me.Panel38 = New RenlevoControls.PanelNC()
        Me.Panel42 = New RenlevoControls.PanelNC()
        Me.Panel43 = New RenlevoControls.PanelNC()
        Me.Panel64 = New RenlevoControls.PanelNC()
        Me.Panel65 = New RenlevoControls.PanelNC()
        Me.Panel68 = New RenlevoControls.PanelNC()
        Me.Panel69 = New RenlevoControls.PanelNC()
        Me.Panel72 = New RenlevoControls.PanelNC()
        Me.Panel86 = New RenlevoControls.PanelNC()
        Me.Panel87 = New RenlevoControls.PanelNC()
        Me.Panel90 = New RenlevoControls.PanelNC()
        Me.Panel91 = New RenlevoControls.PanelNC()
        Me.Panel92 = New RenlevoControls.PanelNC()
        Me.PanelSlot02 = New RenlevoControls.PanelNC()
        Me.PanelSlot04 = New RenlevoControls.PanelNC()
        Me.PanelSlot06 = New RenlevoControls.PanelNC()
        Me.PanelSlot16 = New RenlevoControls.PanelNC()
        Me.PanelSlot34 = New RenlevoControls.PanelNC()
        Me.PanelSlot35 = New RenlevoControls.PanelNC()
        Me.PanelSlot40 = New RenlevoControls.PanelNC()
        Me.PanelSlot44 = New RenlevoControls.PanelNC()
        Me.PanelSlot49 = New RenlevoControls.PanelNC()
        Me.PanelSlot51 = New RenlevoControls.PanelNC()
        Me.PlotButton = New RenlevoControls.ButtonOrange()
        Me.PlotPictureBox = New RenlevoControls.PictureBoxNC()
        Me.PlotTypeCombo = New RenlevoControls.ComboBoxNC()
        Me.PlotWorker = New System.ComponentModel.BackgroundWorker()
        Me.PlotWorker.WorkerSupportsCancellation = True
        Me.PrintButton = New RenlevoControls.ButtonNC()
        Me.PrintButton2 = New RenlevoControls.ButtonNC()
        Me.RadioButton01 = New RenlevoControls.RadioButtonNC()
        Me.RadioButton02 = New RenlevoControls.RadioButtonNC()
        Me.RadioButton04 = New RenlevoControls.RadioButtonNC()
        Me.RadioButton06 = New RenlevoControls.RadioButtonNC()
        Me.RingComboBox = New RenlevoControls.ComboBoxNC()
        Me.RunButton = New RenlevoControls.ButtonNC()
        Me.SaveButton = New RenlevoControls.ButtonNC()
        Me.ScaleComboBox = New RenlevoControls.ComboBoxNC()
        Me.ScaleComboBox2 = New RenlevoControls.ComboBoxNC()
        Me.SecondaryActionButton = New RenlevoControls.ButtonNC()
        Me.SecondarySplitContainer = New System.Windows.Forms.SplitContainer()
        Me.SecondButton = New RenlevoControls.ButtonNC()
        Me.SecondRadioButton = New RenlevoControls.RadioButtonNC()
        Me.SecondSpinBox = New RenlevoControls.SpinBoxNC()
        Me.SecondTextBox = New RenlevoControls.TextBoxNC()
        Me.SectorComboBox = New RenlevoControls.ComboBoxNC()
        Me.SeriesComboBox = New RenlevoControls.ComboBoxNC()
        Me.SeriesComboBox2 = New RenlevoControls.ComboBoxNC()
        Me.SeriesSelector = New RenlevoControls.ComboBoxNC()
        Me.SeventeenthRadioButton = New RenlevoControls.RadioButtonNC()
        Me.SeventhRadioButton = New RenlevoControls.RadioButtonNC()
        Me.ShowGridCheckBox = New RenlevoControls.CheckBoxNC()
        Me.ShowLegendCheckBox = New RenlevoControls.CheckBoxNC()
        Me.ShowValuesCheckBox = New RenlevoControls.CheckBoxNC()
        Me.SixteenthRadioButton = New RenlevoControls.RadioButtonNC()
        Me.SixthRadioButton = New RenlevoControls.RadioButtonNC()
        Me.SpinBox = New RenlevoControls.SpinBoxNC()
        Me.SpinBox1 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox10 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox102 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox103 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox106 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox107 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox11 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox14 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox15 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox2 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox24 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox25 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox30 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox31 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox36 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox37 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox40 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox41 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox412 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox42 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox422 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox43 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox44 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox45 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox46 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox47 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox48 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox49 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox72 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox73 = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxSlot01 = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxSlot03 = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxSlot17 = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxSlot19 = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxSlot41 = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxSlot45 = New RenlevoControls.SpinBoxNC()
        Me.SplitButton = New RenlevoControls.SplitButton()
        Me.SplitButton0 = New RenlevoControls.SplitButton()
        Me.SplitButton1 = New RenlevoControls.SplitButton()
        Me.SplitButton12 = New RenlevoControls.SplitButton()
        Me.SplitButton3 = New RenlevoControls.SplitButton()
        Me.SplitButton36 = New RenlevoControls.SplitButton()
        Me.SplitButton44 = New RenlevoControls.SplitButton()
        Me.SplitButtonSlot052 = New RenlevoControls.SplitButton()
        Me.SplitButtonSlot053 = New RenlevoControls.SplitButton()
        Me.SplitButtonSlot054 = New RenlevoControls.SplitButton()
        Me.SplitButtonSlot055 = New RenlevoControls.SplitButton()
        Me.TenthRadioButton = New RenlevoControls.RadioButtonNC()
        Me.TextBox01 = New RenlevoControls.TextBoxNC()
        Me.TextBox02 = New RenlevoControls.TextBoxNC()
        Me.TextBox03 = New RenlevoControls.TextBoxNC()
        Me.TextBox04 = New RenlevoControls.TextBoxNC()
        Me.TextBox05 = New RenlevoControls.TextBoxNC()
        Me.TextBox06 = New RenlevoControls.TextBoxNC()
        Me.TextBox1 = New RenlevoControls.TextBoxNC()
        Me.TextBox12 = New RenlevoControls.TextBoxNC()
        Me.TextBox2 = New RenlevoControls.TextBoxNC()
        Me.TextBoxSlot38 = New RenlevoControls.TextBoxNC()
        Me.TextBoxSlot48 = New RenlevoControls.TextBoxNC()
        Me.ThirdRadioButton = New RenlevoControls.RadioButtonNC()
        Me.ThirdSpinBox = New RenlevoControls.SpinBoxNC()
        Me.ThirdTextBox = New RenlevoControls.TextBoxNC()
        Me.ThirteenthRadioButton = New RenlevoControls.RadioButtonNC()
        Me.TitleLine2 = New RenlevoControls.HeadingLine()
        Me.ToolPanel = New RenlevoControls.PanelNC()
        Me.TwelfthRadioButton = New RenlevoControls.RadioButtonNC()
        Me.TwentiethRadioButton = New RenlevoControls.RadioButtonNC()
        Me.TwentyFirstRadioButton = New RenlevoControls.RadioButtonNC()
        Me.UnitComboBox = New RenlevoControls.ComboBoxNC()
        Me.UnitComboBox2 = New RenlevoControls.ComboBoxNC()
        Me.ValueComboBox = New RenlevoControls.ComboBoxNC()
        Me.XAxisLine = New RenlevoControls.HeadingLine()
        Me._tabPanel12.SuspendLayout()
        Me.tabControlNc1.SuspendLayout()
        Me.PanelFormBack1.SuspendLayout()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.TabPage_4.SuspendLayout()
        Me.TabPage_6.SuspendLayout()
        Me.TabPage_8.SuspendLayout()
        Me.TabPage_9.SuspendLayout()
        Me.TabPage_10.SuspendLayout()
        Me.TabPage_11.SuspendLayout()
        Me.TabPage_5.SuspendLayout()
        Me.TabPage_12.SuspendLayout()
        Me.TabPage_13.SuspendLayout()
        Me.TabPage_14.SuspendLayout()
        Me.TabPage_15.SuspendLayout()
        Me.TabPage16.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.TabPage7.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        CType(Me.SecondarySplitContainer, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SecondarySplitContainer.Panel1.SuspendLayout()
        Me.SecondarySplitContainer.Panel2.SuspendLayout()
        Me.SecondarySplitContainer.SuspendLayout()
        Me.SuspendLayout()
        Me._checkTitleRight1.Name = "_checkTitleRight1"
        Me._checkTitleRight2.Name = "_checkTitleRight2"
        Me._btnTitleLeft2Shift.Name = "_btnTitleLeft2Shift"
        Me._comboTitleLeft2.Name = "_comboTitleLeft2"
        Me._btnTitleLeft2Font.Name = "_btnTitleLeft2Font"
        Me._btnTitleLeft1Shift.Name = "_btnTitleLeft1Shift"
        Me._comboTitleLeft1.Name = "_comboTitleLeft1"
        Me._btnTitleLeft1Font.Name = "_btnTitleLeft1Font"
        Me._checkTitleLeft1.Name = "_checkTitleLeft1"
        Me._checkTitleLeft2.Name = "_checkTitleLeft2"
        Me._spinBorderTop.Name = "_spinBorderTop"
        Me._spinBorderTop.Maximum = 100000
        Me._spinBorderTop.Minimum = -100000
        Me._spinBorderBottom.Name = "_spinBorderBottom"
        Me._spinBorderBottom.Maximum = 100000
        Me._spinBorderBottom.Minimum = -100000
        Me._spinBorderRight.Name = "_spinBorderRight"
        Me._spinBorderRight.Maximum = 100000
        Me._spinBorderRight.Minimum = -100000
        Me._spinBorderLeft.Name = "_spinBorderLeft"
        Me._spinBorderLeft.Maximum = 100000
        Me._spinBorderLeft.Minimum = -100000
        Me._tabButton12.Name = "_tabButton12"
        '
        '_tabPage12Main
        '
        Me._tabPage12Main.Name = "_tabPage12Main"
        Me._tabPage12Main.Size = New System.Drawing.Size(600, 450)
        '
        '_tabPanel12
        '
        Me._tabPanel12.Controls.Add(Me._checkTitleRight1)
        Me._tabPanel12.Controls.Add(Me._checkTitleRight2)
        Me._tabPanel12.Controls.Add(Me._btnTitleLeft2Shift)
        Me._tabPanel12.Controls.Add(Me._comboTitleLeft2)
        Me._tabPanel12.Controls.Add(Me._btnTitleLeft2Font)
        Me._tabPanel12.Controls.Add(Me._btnTitleLeft1Shift)
        Me._tabPanel12.Controls.Add(Me._comboTitleLeft1)
        Me._tabPanel12.Controls.Add(Me._btnTitleLeft1Font)
        Me._tabPanel12.Controls.Add(Me._checkTitleLeft1)
        Me._tabPanel12.Controls.Add(Me._checkTitleLeft2)
        Me._tabPanel12.Controls.Add(Me._spinBorderTop)
        Me._tabPanel12.Controls.Add(Me._spinBorderBottom)
        Me._tabPanel12.Controls.Add(Me._spinBorderRight)
        Me._tabPanel12.Controls.Add(Me._spinBorderLeft)
        Me._tabPanel12.Controls.Add(Me._tabButton12)
        Me._tabPanel12.Controls.Add(Me._tabButton15)
        Me._tabPanel12.Controls.Add(Me._tabButton14)
        Me._tabPanel12.Controls.Add(Me._tabButton13)
        Me._tabPanel12.Controls.Add(Me._tabButton16)
        Me._tabPanel12.Controls.Add(Me._spinIntTransparency)
        Me._tabPanel12.Controls.Add(Me._spinBgTransparency)
        Me._tabPanel12.Controls.Add(Me.spinLegendMarginLeft)
        Me._tabPanel12.Controls.Add(Me.label167)
        Me._tabPanel12.Controls.Add(Me.panel7)
        Me._tabPanel12.Controls.Add(Me.spinExNumGroups)
        Me._tabPanel12.Controls.Add(Me.headingUnderline50)
        Me._tabPanel12.Controls.Add(Me.label169)
        Me._tabPanel12.Controls.Add(Me.panel8)
        Me._tabPanel12.Controls.Add(Me.headingUnderline51)
        Me._tabPanel12.Controls.Add(Me.panelNc1)
        Me._tabPanel12.Controls.Add(Me.panelNc111)
        Me._tabPanel12.Controls.Add(Me.radioButton5)
        Me._tabPanel12.Controls.Add(Me.radioButton14)
        Me._tabPanel12.Controls.Add(Me.radioButton9)
        Me._tabPanel12.Controls.Add(Me.radioButton4)
        Me._tabPanel12.Controls.Add(Me.radioButton18)
        Me._tabPanel12.Controls.Add(Me.radioButton13)
        Me._tabPanel12.Controls.Add(Me.radioButton8)
        Me._tabPanel12.Controls.Add(Me.radioButton21)
        Me._tabPanel12.Controls.Add(Me.radioButton20)
        Me._tabPanel12.Controls.Add(Me.radioButton19)
        Me._tabPanel12.Controls.Add(Me.radioButton3)
        Me._tabPanel12.Controls.Add(Me.radioButton2)
        Me._tabPanel12.Controls.Add(Me.radioButton1)
        Me._tabPanel12.Controls.Add(Me.radioButton17)
        Me._tabPanel12.Controls.Add(Me.radioButton16)
        Me._tabPanel12.Controls.Add(Me.radioButton15)
        Me._tabPanel12.Controls.Add(Me.radioButton12)
        Me._tabPanel12.Controls.Add(Me.radioButton11)
        Me._tabPanel12.Controls.Add(Me.radioButton10)
        Me._tabPanel12.Controls.Add(Me.radioButton7)
        Me._tabPanel12.Controls.Add(Me.radioButton6)
        Me._tabPanel12.Controls.Add(Me.panelNc115)
        Me._tabPanel12.Controls.Add(Me.spinGLabelSymbolSizeI)
        Me._tabPanel12.Controls.Add(Me.btnGLabelFontI)
        Me._tabPanel12.Controls.Add(Me.panelNc120)
        Me._tabPanel12.Controls.Add(Me.panelNc127)
        Me._tabPanel12.Controls.Add(Me.headingUnderline25)
        Me._tabPanel12.Controls.Add(Me.panelNc128)
        Me._tabPanel12.Controls.Add(Me.textBoxRefLineY2)
        Me._tabPanel12.Controls.Add(Me.labelNc38)
        Me._tabPanel12.Controls.Add(Me.textBoxRefLineX2)
        Me._tabPanel12.Controls.Add(Me.labelNc43)
        Me._tabPanel12.Controls.Add(Me.textBoxRefLineY1)
        Me._tabPanel12.Controls.Add(Me.labelNc44)
        Me._tabPanel12.Controls.Add(Me.textBoxRefLineX1)
        Me._tabPanel12.Controls.Add(Me.btnRefLine)
        Me._tabPanel12.Controls.Add(Me.btnAddLine)
        Me._tabPanel12.Controls.Add(Me.HeadingUnderline02)
        Me._tabPanel12.Controls.Add(Me.LabelNC01)
        Me._tabPanel12.Controls.Add(Me.LabelNC02)
        Me._tabPanel12.Controls.Add(Me.HeadingUnderline01)
        Me._tabPanel12.Controls.Add(Me.CheckBox01)
        Me._tabPanel12.Controls.Add(Me.Panel01)
        Me._tabPanel12.Controls.Add(Me.SplitButton01)
        Me._tabPanel12.Controls.Add(Me.SpinBox01)
        Me._tabPanel12.Controls.Add(Me.LabelNC03)
        Me._tabPanel12.Controls.Add(Me.SplitButton02)
        Me._tabPanel12.Controls.Add(Me.CheckBox02)
        Me._tabPanel12.Controls.Add(Me.Panel02)
        Me._tabPanel12.Controls.Add(Me.SpinBox02)
        Me._tabPanel12.Controls.Add(Me.SpinBox03)
        Me._tabPanel12.Controls.Add(Me.SpinBox04)
        Me._tabPanel12.Controls.Add(Me.SpinBox05)
        Me._tabPanel12.Controls.Add(Me.radioButton25)
        Me._tabPanel12.Controls.Add(Me.radioButton24)
        Me._tabPanel12.Controls.Add(Me.radioButton23)
        Me._tabPanel12.Controls.Add(Me.radioButton22)
        Me._tabPanel12.Controls.Add(Me.checkLegendSymbolDisplay)
        Me._tabPanel12.Controls.Add(Me.spinLegendSpacingAfter)
        Me._tabPanel12.Controls.Add(Me.label216)
        Me._tabPanel12.Controls.Add(Me.spinLegendSpacingBefore)
        Me._tabPanel12.Controls.Add(Me.label217)
        Me._tabPanel12.Controls.Add(Me.panelNc134)
        Me._tabPanel12.Controls.Add(Me.headingUnderline65)
        Me._tabPanel12.Controls.Add(Me.label218)
        Me._tabPanel12.Controls.Add(Me.spinLegendMarginRight)
        Me._tabPanel12.Controls.Add(Me.label219)
        Me._tabPanel12.Controls.Add(Me.label220)
        Me._tabPanel12.Controls.Add(Me.spinLegendMarginTop)
        Me._tabPanel12.Controls.Add(Me.panelNc136)
        Me._tabPanel12.Controls.Add(Me.headingUnderline67)
        Me._tabPanel12.Controls.Add(Me.spinLegendMarginBottom)
        Me._tabPanel12.Controls.Add(Me.label229)
        Me._tabPanel12.Controls.Add(Me.spinLegMargInBetweenColumns)
        Me._tabPanel12.Controls.Add(Me.spinLegMargInBottom)
        Me._tabPanel12.Controls.Add(Me.spinLegMargInTop)
        Me._tabPanel12.Controls.Add(Me.spinLegMargInRight)
        Me._tabPanel12.Controls.Add(Me.spinLegMargInLeft)
        Me._tabPanel12.Controls.Add(Me.dropDownLegendVertSpacingGrp)
        Me._tabPanel12.Controls.Add(Me.labelNc64)
        Me._tabPanel12.Controls.Add(Me.dropDownLegendUseSizeGrp)
        Me._tabPanel12.Controls.Add(Me.labelNc41)
        Me._tabPanel12.Controls.Add(Me.dropDownLegendDispSymGrp)
        Me._tabPanel12.Controls.Add(Me.labelNc65)
        Me._tabPanel12.Controls.Add(Me.checkGLabelCustomSize)
        Me._tabPanel12.Controls.Add(Me.panelNc137)
        Me._tabPanel12.Controls.Add(Me.checkLegendShowGroups)
        Me._tabPanel12.Controls.Add(Me.panelNc135)
        Me._tabPanel12.Controls.Add(Me.label203)
        Me._tabPanel12.Controls.Add(Me.spinLegendMargSymText)
        Me._tabPanel12.Controls.Add(Me.dropDownNumLegendColumns)
        Me._tabPanel12.Controls.Add(Me.label230)
        Me._tabPanel12.Controls.Add(Me.labelNc58)
        Me._tabPanel12.Controls.Add(Me.dropDownLegendEntryOrder)
        Me._tabPanel12.Controls.Add(Me.checkLegendNewColGroup)
        Me._tabPanel12.Controls.Add(Me.label231)
        Me._tabPanel12.Controls.Add(Me.panelNc139)
        Me._tabPanel12.Controls.Add(Me.checkLegendShowTitle2)
        Me._tabPanel12.Controls.Add(Me.panelNc101)
        Me._tabPanel12.Controls.Add(Me.btnLegend2Shift)
        Me._tabPanel12.Controls.Add(Me.comboLegend2)
        Me._tabPanel12.Controls.Add(Me.btnLegend2Font)
        Me._tabPanel12.Controls.Add(Me.checkLegendShowTitle)
        Me._tabPanel12.Controls.Add(Me.panelNc141)
        Me._tabPanel12.Controls.Add(Me.spinGLabVSpace)
        Me._tabPanel12.Controls.Add(Me.checkLegendVSpaceGroup)
        Me._tabPanel12.Controls.Add(Me.spinLegendMargBetweenRows)
        Me._tabPanel12.Controls.Add(Me.label174)
        Me._tabPanel12.Controls.Add(Me.btnAddComment)
        Me._tabPanel12.Controls.Add(Me.btnCommentFont)
        Me._tabPanel12.Controls.Add(Me.textBoxComment)
        Me._tabPanel12.Controls.Add(Me.textBoxCommentLocationH)
        Me._tabPanel12.Controls.Add(Me.textBoxCommentLocationV)
        Me._tabPanel12.Controls.Add(Me.spinCommentAngle)
        Me._tabPanel12.Controls.Add(Me.spinCommentShiftV)
        Me._tabPanel12.Controls.Add(Me.spinCommentShiftH)
        Me._tabPanel12.Controls.Add(Me.btnAddSymbol)
        Me._tabPanel12.Controls.Add(Me.textBoxRefSymbolY)
        Me._tabPanel12.Controls.Add(Me.textBoxRefSymbolX)
        Me._tabPanel12.Controls.Add(Me.btnRefSym)
        Me._tabPanel12.Controls.Add(Me.textBoxGLabelText)
        Me._tabPanel12.Controls.Add(Me.btnGLabelFont)
        Me._tabPanel12.Controls.Add(Me.btnGLabelShiftI)
        Me._tabPanel12.Controls.Add(Me.btnGLabelShift)
        Me._tabPanel12.Controls.Add(Me.checkGLabelCustomLabel)
        Me._tabPanel12.Controls.Add(Me.checkGLabelCustomFont)
        Me._tabPanel12.Controls.Add(Me.checkGLabelCustomLayout)
        Me._tabPanel12.Controls.Add(Me.spinGLabelSymbolSize)
        Me._tabPanel12.Controls.Add(Me.dropDownGLabelColorSource)
        Me._tabPanel12.Controls.Add(Me.menuStrip1)
        Me._tabPanel12.Controls.Add(Me.panelHelp)
        Me._tabPanel12.Controls.Add(Me.btnHelp)
        Me._tabPanel12.Controls.Add(Me.panelSymbols)
        Me._tabPanel12.Controls.Add(Me.headingUnderline31)
        Me._tabPanel12.Controls.Add(Me.headingLine9)
        Me._tabPanel12.Controls.Add(Me.panelNc113)
        Me._tabPanel12.Controls.Add(Me.headingUnderline32)
        Me._tabPanel12.Controls.Add(Me.panelNc117)
        Me._tabPanel12.Controls.Add(Me.labelNc63)
        Me._tabPanel12.Controls.Add(Me.dropDownInteriorObjects)
        Me._tabPanel12.Controls.Add(Me.headingUnderline40)
        Me._tabPanel12.Controls.Add(Me.labelNc62)
        Me._tabPanel12.Controls.Add(Me.dropDownDataType)
        Me._tabPanel12.Controls.Add(Me.labelNc68)
        Me._tabPanel12.Controls.Add(Me.dropDownGroupDisplay)
        Me._tabPanel12.Controls.Add(Me.comboInteriorObjectsRadius)
        Me._tabPanel12.Controls.Add(Me.labelNc69)
        Me._tabPanel12.Controls.Add(Me.panel15)
        Me._tabPanel12.Controls.Add(Me.headingUnderline1)
        Me._tabPanel12.Controls.Add(Me.labelNc70)
        Me._tabPanel12.Controls.Add(Me.dropDownDirection)
        Me._tabPanel12.Controls.Add(Me.comboReferenceAngle)
        Me._tabPanel12.Controls.Add(Me.labelNc72)
        Me._tabPanel12.Controls.Add(Me.comboInteriorObjectsBins)
        Me._tabPanel12.Controls.Add(Me.labelNc71)
        Me._tabPanel12.Controls.Add(Me.comboRosePetalWidth)
        Me._tabPanel12.Controls.Add(Me.labelNc75)
        Me._tabPanel12.Controls.Add(Me.comboHistogramBasePercent)
        Me._tabPanel12.Controls.Add(Me.labelNc74)
        Me._tabPanel12.Controls.Add(Me.comboNumRadialAxes)
        Me._tabPanel12.Controls.Add(Me.labelNc78)
        Me._tabPanel12.Controls.Add(Me.panelNc126)
        Me._tabPanel12.Controls.Add(Me.btnInteriorObjectFills)
        Me._tabPanel12.Controls.Add(Me.checkShowInteriorObjectBorders)
        Me._tabPanel12.Controls.Add(Me.panelNc125)
        Me._tabPanel12.Controls.Add(Me.btnInteriorObjectBorders)
        Me._tabPanel12.Controls.Add(Me.checkShowInteriorObjectFills)
        Me._tabPanel12.Controls.Add(Me.btnRadialAxesLine)
        Me._tabPanel12.Controls.Add(Me.checkExYIntsOnly)
        Me._tabPanel12.Controls.Add(Me.spinExNumPoints)
        Me._tabPanel12.Controls.Add(Me.comboExYMax)
        Me._tabPanel12.Controls.Add(Me.comboExYMin)
        Me._tabPanel12.Controls.Add(Me.btnExNewData)
        Me._tabPanel12.Controls.Add(Me.checkBackgroundFrame)
        Me._tabPanel12.Controls.Add(Me.btnBackgroundFrame)
        Me._tabPanel12.Controls.Add(Me.checkBackgroundFill)
        Me._tabPanel12.Controls.Add(Me.checkInteriorFill)
        Me._tabPanel12.Controls.Add(Me.panelPicBox)
        Me._tabPanel12.Controls.Add(Me.checkExActualSize)
        Me._tabPanel12.Controls.Add(Me.btnExDetach)
        Me._tabPanel12.Controls.Add(Me.btnExHide)
        Me._tabPanel12.Controls.Add(Me.btnDetach)
        Me._tabPanel12.Controls.Add(Me.dropDownShowLegend)
        Me._tabPanel12.Controls.Add(Me.richTextBoxNotes)
        Me._tabPanel12.Controls.Add(Me.btnAlternateBinFill2)
        Me._tabPanel12.Controls.Add(Me.checkShowAlternateBinFill)
        Me._tabPanel12.Controls.Add(Me.btnAlternateBinFill1)
        Me._tabPanel12.Controls.Add(Me.panelNc157)
        Me._tabPanel12.Controls.Add(Me.labelNc87)
        Me._tabPanel12.Controls.Add(Me.labelNc86)
        Me._tabPanel12.Controls.Add(Me.panelNc160)
        Me._tabPanel12.Controls.Add(Me.headingUnderline45)
        Me._tabPanel12.Controls.Add(Me.panelNc124)
        Me._tabPanel12.Controls.Add(Me.labelNc81)
        Me._tabPanel12.Controls.Add(Me.comboReferenceCircleRadius)
        Me._tabPanel12.Controls.Add(Me.btnReferenceCircle)
        Me._tabPanel12.Controls.Add(Me.checkShowReferenceCircle)
        Me._tabPanel12.Controls.Add(Me.checkShowReferenceCircleMinorTickmarks)
        Me._tabPanel12.Controls.Add(Me.panelNc162)
        Me._tabPanel12.Controls.Add(Me.btnReferenceCircleMinorTickmarkFormat)
        Me._tabPanel12.Controls.Add(Me.checkShowReferenceCircleMajorTickmarks)
        Me._tabPanel12.Controls.Add(Me.panelNc121)
        Me._tabPanel12.Controls.Add(Me.btnReferenceCircleMajorTickmarkFormat)
        Me._tabPanel12.Controls.Add(Me.panelNc163)
        Me._tabPanel12.Controls.Add(Me.btnReferenceCircleLabelFont)
        Me._tabPanel12.Controls.Add(Me.checkShowReferenceCircleLabels)
        Me._tabPanel12.Controls.Add(Me.comboReferenceCircleNumMinorTicks)
        Me._tabPanel12.Controls.Add(Me.labelNc95)
        Me._tabPanel12.Controls.Add(Me.comboReferenceCircleNumMajorTicks)
        Me._tabPanel12.Controls.Add(Me.labelNc94)
        Me._tabPanel12.Controls.Add(Me.comboReferenceCircleLabelRadiusAdd)
        Me._tabPanel12.Controls.Add(Me.labelNc96)
        Me._tabPanel12.Controls.Add(Me.dropDownLegendSymbolColorFrom)
        Me._tabPanel12.Controls.Add(Me.labelNc97)
        Me._tabPanel12.Controls.Add(Me.comboBinOffset)
        Me._tabPanel12.Controls.Add(Me.labelNc98)
        Me._tabPanel12.Controls.Add(Me.panelNc165)
        Me._tabPanel12.Controls.Add(Me.headingUnderline47)
        Me._tabPanel12.Controls.Add(Me.panelNc161)
        Me._tabPanel12.Controls.Add(Me.btnMagnitudeCircles)
        Me._tabPanel12.Controls.Add(Me.checkShowMagnitudeCircles)
        Me._tabPanel12.Controls.Add(Me.panelNc154)
        Me._tabPanel12.Controls.Add(Me.labelNc90)
        Me._tabPanel12.Controls.Add(Me.labelNc91)
        Me._tabPanel12.Controls.Add(Me.spinMagnitudeLabelShiftVertical)
        Me._tabPanel12.Controls.Add(Me.spinMagnitudeLabelShiftHorizontal)
        Me._tabPanel12.Controls.Add(Me.panelNc158)
        Me._tabPanel12.Controls.Add(Me.btnMagnitudeLine)
        Me._tabPanel12.Controls.Add(Me.comboMagnitudeLabelAngle)
        Me._tabPanel12.Controls.Add(Me.labelNc89)
        Me._tabPanel12.Controls.Add(Me.checkShowMagnitudeLine)
        Me._tabPanel12.Controls.Add(Me.labelNc85)
        Me._tabPanel12.Controls.Add(Me.btnMagnitudeLabelFont)
        Me._tabPanel12.Controls.Add(Me.checkShowMagnitudeLabels)
        Me._tabPanel12.Controls.Add(Me.comboNumMagnitudeCircles)
        Me._tabPanel12.Controls.Add(Me.labelNc79)
        Me._tabPanel12.Controls.Add(Me.dropDownMagnitudeType)
        Me._tabPanel12.Controls.Add(Me.labelNc83)
        Me._tabPanel12.Controls.Add(Me.dropDownVLabelColorSource)
        Me._tabPanel12.Controls.Add(Me.btnVLabelShift)
        Me._tabPanel12.Controls.Add(Me.btnVLabelFont)
        Me._tabPanel12.Controls.Add(Me.btnLegendEntryOrderDown)
        Me._tabPanel12.Controls.Add(Me.btnLegendEntryOrderUp)
        Me._tabPanel12.Controls.Add(Me.radioExampleCustom)
        Me._tabPanel12.Controls.Add(Me.radioExampleAuto)
        Me._tabPanel12.Controls.Add(Me.btnRefCircleLabelFormat)
        Me._tabPanel12.Controls.Add(Me.btnMagLabelFormat)
        Me._tabPanel12.Controls.Add(Me.checkCancelInteractive)
        Me._tabPanel12.Controls.Add(Me._btnMeanLines)
        Me._tabPanel12.Controls.Add(Me._comboMeanLineRadius)
        Me._tabPanel12.Controls.Add(Me._btnMeanSymbols)
        Me._tabPanel12.Controls.Add(Me._comboMeanSymbolRadius)
        Me._tabPanel12.Controls.Add(Me._checkShowMeanLines)
        Me._tabPanel12.Controls.Add(Me._checkShowMeanSymbols)
        Me._tabPanel12.Controls.Add(Me._checkShowSymbols)
        Me._tabPanel12.Controls.Add(Me._comboBinOffsetData)
        Me._tabPanel12.Controls.Add(Me._comboRawDataWidth)
        Me._tabPanel12.Controls.Add(Me._comboRawDataRadius)
        Me._tabPanel12.Controls.Add(Me._btnSymbols)
        Me._tabPanel12.Controls.Add(Me._comboRawDataBins)
        Me._tabPanel12.Controls.Add(Me._comboInteriorObjectsMax)
        Me._tabPanel12.Controls.Add(Me._dropDownTLabelShowSymbols)
        Me._tabPanel12.Controls.Add(Me._textBoxLegendSeparator)
        Me._tabPanel12.Controls.Add(Me._dropDownLegendLabelOrder)
        Me._tabPanel12.Controls.Add(Me._checkShowByGroups)
        Me._tabPanel12.Controls.Add(Me._listBoxTrendLines)
        Me._tabPanel12.Controls.Add(Me._btnLegendTitleLayoutTrend)
        Me._tabPanel12.Controls.Add(Me._btnLegendTitleFontTrend)
        Me._tabPanel12.Controls.Add(Me._textBoxLegendTitleTrend)
        Me._tabPanel12.Controls.Add(Me._checkLegendTitleTrend)
        Me._tabPanel12.Controls.Add(Me._spinTLabVSpace)
        Me._tabPanel12.Controls.Add(Me._checkLegendVSpaceTrend)
        Me._tabPanel12.Controls.Add(Me._checkLegendNewColTrend)
        Me._tabPanel12.Controls.Add(Me.spinTLabelLengthI)
        Me._tabPanel12.Controls.Add(Me.panelNc89)
        Me._tabPanel12.Controls.Add(Me.spinTLabelWidthI)
        Me._tabPanel12.Controls.Add(Me.panelNc88)
        Me._tabPanel12.Controls.Add(Me.btnTLabelShiftI)
        Me._tabPanel12.Controls.Add(Me.panelNc87)
        Me._tabPanel12.Controls.Add(Me.btnTLabelFontI)
        Me._tabPanel12.Controls.Add(Me.comboTrendLineLabel)
        Me._tabPanel12.Controls.Add(Me.label185)
        Me._tabPanel12.Controls.Add(Me.checkTLabelCustomLength)
        Me._tabPanel12.Controls.Add(Me.checkTLabelCustomWidth)
        Me._tabPanel12.Controls.Add(Me.checkTLabelCustomLayout)
        Me._tabPanel12.Controls.Add(Me.checkTLabelCustomFont)
        Me._tabPanel12.Controls.Add(Me.headingUnderline52)
        Me._tabPanel12.Controls.Add(Me.panel9)
        Me._tabPanel12.Controls.Add(Me.panelNc76)
        Me._tabPanel12.Controls.Add(Me.spinTLabelWidth)
        Me._tabPanel12.Controls.Add(Me.label187)
        Me._tabPanel12.Controls.Add(Me.spinTLabelLength)
        Me._tabPanel12.Controls.Add(Me.label178)
        Me._tabPanel12.Controls.Add(Me.labelNc40)
        Me._tabPanel12.Controls.Add(Me.dropDownTLabelWidthSource)
        Me._tabPanel12.Controls.Add(Me.headingUnderline56)
        Me._tabPanel12.Controls.Add(Me.panel10)
        Me._tabPanel12.Controls.Add(Me.label191)
        Me._tabPanel12.Controls.Add(Me.dropDownTLabelColorSource)
        Me._tabPanel12.Controls.Add(Me.btnTLabelShift)
        Me._tabPanel12.Controls.Add(Me.btnTLabelFont)
        Me._tabPanel12.Controls.Add(Me.headingUnderline57)
        Me._tabPanel12.Controls.Add(Me.panelNc82)
        Me._tabPanel12.Controls.Add(Me.panelNc98)
        Me._tabPanel12.Controls.Add(Me.panelNc99)
        Me._tabPanel12.Controls.Add(Me.panelNc130)
        Me._tabPanel12.Controls.Add(Me.btnLegendTitleLayoutRefSym)
        Me._tabPanel12.Controls.Add(Me.btnLegendTitleFontRefSym)
        Me._tabPanel12.Controls.Add(Me.textBoxLegendTitleRefSym)
        Me._tabPanel12.Controls.Add(Me.checkLegendTitleRefSym)
        Me._tabPanel12.Controls.Add(Me.panelNc144)
        Me._tabPanel12.Controls.Add(Me.spinRLabVSpace)
        Me._tabPanel12.Controls.Add(Me.checkLegendVSpaceRefSym)
        Me._tabPanel12.Controls.Add(Me.checkLegendNewColRefSym)
        Me._tabPanel12.Controls.Add(Me.panelNc140)
        Me._tabPanel12.Controls.Add(Me.spinSLabelSize)
        Me._tabPanel12.Controls.Add(Me.label222)
        Me._tabPanel12.Controls.Add(Me.checkSLabelCustomSize)
        Me._tabPanel12.Controls.Add(Me.textBoxRefSymbolLabel)
        Me._tabPanel12.Controls.Add(Me.panelNc102)
        Me._tabPanel12.Controls.Add(Me.btnSLabelShiftI)
        Me._tabPanel12.Controls.Add(Me.panelNc119)
        Me._tabPanel12.Controls.Add(Me.btnSLabelFontI)
        Me._tabPanel12.Controls.Add(Me.label205)
        Me._tabPanel12.Controls.Add(Me.checkSLabCustomLayout)
        Me._tabPanel12.Controls.Add(Me.checkSLabCustomFont)
        Me._tabPanel12.Controls.Add(Me.CheckBoxNC8)
        Me._tabPanel12.Controls.Add(Me.CheckedListBox1)
        Me._tabPanel12.Controls.Add(Me.LabelNC1)
        Me._tabPanel12.Controls.Add(Me.HeadingUnderline2)
        Me._tabPanel12.Controls.Add(Me.LabelNC2)
        Me._tabPanel12.Controls.Add(Me.SpinBoxNC1)
        Me._tabPanel12.Controls.Add(Me.ComboBoxNC1)
        Me._tabPanel12.Controls.Add(Me.LabelNC3)
        Me._tabPanel12.Controls.Add(Me.ComboBoxNC2)
        Me._tabPanel12.Controls.Add(Me.LabelNC4)
        Me._tabPanel12.Controls.Add(Me.PanelNC2)
        Me._tabPanel12.Controls.Add(Me.LabelNC5)
        Me._tabPanel12.Controls.Add(Me.ComboBoxNC3)
        Me._tabPanel12.Controls.Add(Me.ButtonNC1)
        Me._tabPanel12.Controls.Add(Me.ButtonNC2)
        Me._tabPanel12.Controls.Add(Me.HeadingUnderline3)
        Me._tabPanel12.Controls.Add(Me.PanelNC3)
        Me._tabPanel12.Controls.Add(Me.PanelNC4)
        Me._tabPanel12.Controls.Add(Me.CheckedListBox2)
        Me._tabPanel12.Controls.Add(Me.PanelNC5)
        Me._tabPanel12.Controls.Add(Me.PanelNC6)
        Me._tabPanel12.Controls.Add(Me.ButtonNC3)
        Me._tabPanel12.Controls.Add(Me.ButtonNC4)
        Me._tabPanel12.Controls.Add(Me.TextBoxNC1)
        Me._tabPanel12.Controls.Add(Me.CheckBoxNC1)
        Me._tabPanel12.Controls.Add(Me.PanelNC7)
        Me._tabPanel12.Controls.Add(Me.SpinBoxNC2)
        Me._tabPanel12.Controls.Add(Me.CheckBoxNC2)
        Me._tabPanel12.Controls.Add(Me.CheckBoxNC3)
        Me._tabPanel12.Controls.Add(Me.TextBoxNC2)
        Me._tabPanel12.Controls.Add(Me.PanelNC8)
        Me._tabPanel12.Controls.Add(Me.SpinBoxNC3)
        Me._tabPanel12.Controls.Add(Me.PanelNC9)
        Me._tabPanel12.Controls.Add(Me.SpinBoxNC4)
        Me._tabPanel12.Controls.Add(Me.PanelNC10)
        Me._tabPanel12.Controls.Add(Me.ButtonNC5)
        Me._tabPanel12.Controls.Add(Me.PanelNC11)
        Me._tabPanel12.Controls.Add(Me.ButtonNC6)
        Me._tabPanel12.Controls.Add(Me.LabelNC6)
        Me._tabPanel12.Controls.Add(Me.CheckBoxNC4)
        Me._tabPanel12.Controls.Add(Me.CheckBoxNC5)
        Me._tabPanel12.Controls.Add(Me.CheckBoxNC6)
        Me._tabPanel12.Controls.Add(Me.CheckBoxNC7)
        Me._tabPanel12.Controls.Add(Me.HeadingUnderline4)
        Me._tabPanel12.Controls.Add(Me.PanelNC12)
        Me._tabPanel12.Controls.Add(Me.PanelNC13)
        Me._tabPanel12.Controls.Add(Me.SpinBoxNC5)
        Me._tabPanel12.Controls.Add(Me.LabelNC7)
        Me._tabPanel12.Controls.Add(Me.SpinBoxNC6)
        Me._tabPanel12.Controls.Add(Me.LabelNC8)
        Me._tabPanel12.Controls.Add(Me.LabelNC9)
        Me._tabPanel12.Controls.Add(Me.ComboBoxNC4)
        Me._tabPanel12.Controls.Add(Me.HeadingUnderline5)
        Me._tabPanel12.Controls.Add(Me._panelButtons)
        Me._tabPanel12.Controls.Add(Me._btnCancel)
        Me._tabPanel12.Controls.Add(Me._btnOk)
        Me._tabPanel12.Controls.Add(Me._tabButton7)
        Me._tabPanel12.Controls.Add(Me._tabButton10)
        Me._tabPanel12.Controls.Add(Me._tabButton5)
        Me._tabPanel12.Controls.Add(Me._tabButton4)
        Me._tabPanel12.Controls.Add(Me._tabButton6)
        Me._tabPanel12.Controls.Add(Me._tabButton8)
        Me._tabPanel12.Controls.Add(Me._tabButton9)
        Me._tabPanel12.Controls.Add(Me._tabButton3)
        Me._tabPanel12.Controls.Add(Me._tabButton1)
        Me._tabPanel12.Controls.Add(Me._tabButton2)
        Me._tabPanel12.Controls.Add(Me.PanelBlueBorder1)
        Me._tabPanel12.Controls.Add(Me.TabButtonsPanel)
        Me._tabPanel12.Controls.Add(Me.PanelBlueBorder2)
        Me._tabPanel12.Controls.Add(Me.Panel_Buttons)
        Me._tabPanel12.Controls.Add(Me.Btn_Cancel)
        Me._tabPanel12.Controls.Add(Me.Btn_OK)
        Me._tabPanel12.Controls.Add(Me.TabButton_7)
        Me._tabPanel12.Controls.Add(Me.TabButton_10)
        Me._tabPanel12.Controls.Add(Me.TabButton_5)
        Me._tabPanel12.Controls.Add(Me.TabButton_4)
        Me._tabPanel12.Controls.Add(Me.TabButton_6)
        Me._tabPanel12.Controls.Add(Me.TabButton_8)
        Me._tabPanel12.Controls.Add(Me.TabButton_9)
        Me._tabPanel12.Controls.Add(Me.TabButton_3)
        Me._tabPanel12.Controls.Add(Me.TabButton_1)
        Me._tabPanel12.Controls.Add(Me.TabButton_2)
        Me._tabPanel12.Controls.Add(Me.Panel4)
        Me._tabPanel12.Controls.Add(Me.PanelBlueTop1)
        Me._tabPanel12.Controls.Add(Me.Label1)
        Me._tabPanel12.Controls.Add(Me.Label2)
        Me._tabPanel12.Controls.Add(Me.HeadingLine3)
        Me._tabPanel12.Controls.Add(Me.HeadingUnderline27)
        Me._tabPanel12.Controls.Add(Me.HeadingUnderline28)
        Me._tabPanel12.Controls.Add(Me.Label3)
        Me._tabPanel12.Controls.Add(Me.Label4)
        Me._tabPanel12.Controls.Add(Me.ComboBoxNC5)
        Me._tabPanel12.Controls.Add(Me.Label5)
        Me._tabPanel12.Controls.Add(Me.Panel33)
        Me._tabPanel12.Controls.Add(Me.CheckBox2)
        Me._tabPanel12.Controls.Add(Me.CheckBox3)
        Me._tabPanel12.Controls.Add(Me.ComboBoxNC6)
        Me._tabPanel12.Controls.Add(Me.Button1)
        Me._tabPanel12.Controls.Add(Me.Panel35)
        Me._tabPanel12.Controls.Add(Me.CheckBox4)
        Me._tabPanel12.Controls.Add(Me.CheckBox5)
        Me._tabPanel12.Controls.Add(Me.ComboBoxNC7)
        Me._tabPanel12.Controls.Add(Me.Button10)
        Me._tabPanel12.Controls.Add(Me.Combo_Legend)
        Me._tabPanel12.Controls.Add(Me.Btn_LegendFont)
        Me._tabPanel12.Controls.Add(Me.Btn_TitleTop1Font)
        Me._tabPanel12.Controls.Add(Me.Check_Legend)
        Me._tabPanel12.Controls.Add(Me.Check_TitleTop1)
        Me._tabPanel12.Controls.Add(Me.Btn_TitleBottom2Font)
        Me._tabPanel12.Controls.Add(Me.Btn_TitleTop2Font)
        Me._tabPanel12.Controls.Add(Me.Combo_TitleBottom2)
        Me._tabPanel12.Controls.Add(Me.Check_TitleTop2)
        Me._tabPanel12.Controls.Add(Me.Combo_TitleBottom1)
        Me._tabPanel12.Controls.Add(Me.Combo_TitleTop2)
        Me._tabPanel12.Controls.Add(Me.Check_TitleBottom2)
        Me._tabPanel12.Controls.Add(Me.Check_TitleBottom1)
        Me._tabPanel12.Controls.Add(Me.Combo_TitleTop1)
        Me._tabPanel12.Controls.Add(Me.Btn_TitleBottom1Font)
        Me._tabPanel12.Controls.Add(Me.Btn_InteriorFill)
        Me._tabPanel12.Controls.Add(Me.Btn_BackgroundFill)
        Me._tabPanel12.Controls.Add(Me.TabButton_11)
        Me._tabPanel12.Controls.Add(Me.PanelNC33)
        Me._tabPanel12.Controls.Add(Me.HeadingUnderline35)
        Me._tabPanel12.Controls.Add(Me.PanelNC30)
        Me._tabPanel12.Controls.Add(Me.HeadingUnderline34)
        Me._tabPanel12.Controls.Add(Me.PanelNC21)
        Me._tabPanel12.Controls.Add(Me.HeadingUnderline33)
        Me._tabPanel12.Controls.Add(Me.Btn_TitleBottom2Shift)
        Me._tabPanel12.Controls.Add(Me.Btn_TitleTop1Shift)
        Me._tabPanel12.Controls.Add(Me.Btn_TitleBottom1Shift)
        Me._tabPanel12.Controls.Add(Me.Btn_TitleTop2Shift)
        Me._tabPanel12.Controls.Add(Me.Btn_LegendShift)
        Me._tabPanel12.Controls.Add(Me.Panel1)
        Me._tabPanel12.Controls.Add(Me.Label150)
        Me._tabPanel12.Controls.Add(Me.Label149)
        Me._tabPanel12.Controls.Add(Me.Label14)
        Me._tabPanel12.Controls.Add(Me.HeadingUnderline11)
        Me._tabPanel12.Controls.Add(Me.Btn_TitleRight2Shift)
        Me._tabPanel12.Controls.Add(Me.Combo_TitleRight2)
        Me._tabPanel12.Controls.Add(Me.Btn_TitleRight2Font)
        Me._tabPanel12.Controls.Add(Me.Btn_TitleRight1Shift)
        Me._tabPanel12.Controls.Add(Me.Combo_TitleRight1)
        Me._tabPanel12.Controls.Add(Me.Btn_TitleRight1Font)
        Me._tabPanel12.Controls.Add(Me.Check_TitleRight1)
        Me._tabPanel12.Controls.Add(Me.Check_TitleRight2)
        Me._tabPanel12.Controls.Add(Me.Btn_TitleLeft2Shift)
        Me._tabPanel12.Controls.Add(Me.Combo_TitleLeft2)
        Me._tabPanel12.Controls.Add(Me.Btn_TitleLeft2Font)
        Me._tabPanel12.Controls.Add(Me.Btn_TitleLeft1Shift)
        Me._tabPanel12.Controls.Add(Me.Combo_TitleLeft1)
        Me._tabPanel12.Controls.Add(Me.Btn_TitleLeft1Font)
        Me._tabPanel12.Controls.Add(Me.Check_TitleLeft1)
        Me._tabPanel12.Controls.Add(Me.Check_TitleLeft2)
        Me._tabPanel12.Controls.Add(Me.Panel12)
        Me._tabPanel12.Controls.Add(Me.HeadingUnderline14)
        Me._tabPanel12.Controls.Add(Me.Label146)
        Me._tabPanel12.Controls.Add(Me.Label151)
        Me._tabPanel12.Controls.Add(Me.Label160)
        Me._tabPanel12.Controls.Add(Me.Label161)
        Me._tabPanel12.Controls.Add(Me.Spin_BorderTop)
        Me._tabPanel12.Controls.Add(Me.Spin_BorderBottom)
        Me._tabPanel12.Controls.Add(Me.Spin_BorderRight)
        Me._tabPanel12.Controls.Add(Me.Spin_BorderLeft)
        Me._tabPanel12.Controls.Add(Me.TabButton_12)
        Me._tabPanel12.Controls.Add(Me.PanelBlueBorder3)
        Me._tabPanel12.Controls.Add(Me.PanelNC37)
        Me._tabPanel12.Controls.Add(Me.PanelNC32)
        Me._tabPanel12.Controls.Add(Me.PanelNC31)
        Me._tabPanel12.Controls.Add(Me.PanelNC28)
        Me._tabPanel12.Controls.Add(Me.PanelNC15)
        Me._tabPanel12.Controls.Add(Me.PanelNC39)
        Me._tabPanel12.Controls.Add(Me.PanelNC38)
        Me._tabPanel12.Controls.Add(Me.PanelNC61)
        Me._tabPanel12.Controls.Add(Me.TabButton_15)
        Me._tabPanel12.Controls.Add(Me.TabButton_14)
        Me._tabPanel12.Controls.Add(Me.TabButton_13)
        Me._tabPanel12.Controls.Add(Me.PanelNC69)
        Me._tabPanel12.Controls.Add(Me.HeadingUnderline26)
        Me._tabPanel12.Controls.Add(Me.PanelNC74)
        Me._tabPanel12.Controls.Add(Me.HeadingUnderline29)
        Me._tabPanel12.Controls.Add(Me.TabButton_16)
        Me._tabPanel12.Controls.Add(Me.HeadingUnderline42)
        Me._tabPanel12.Controls.Add(Me.Spin_IntTransparency)
        Me._tabPanel12.Controls.Add(Me.Spin_BGTransparency)
        Me._tabPanel12.Controls.Add(Me.Label20)
        Me._tabPanel12.Controls.Add(Me.HeadingUnderline44)
        Me._tabPanel12.Controls.Add(Me.Label162)
        Me._tabPanel12.Controls.Add(Me.Label163)
        Me._tabPanel12.Controls.Add(Me.HeadingUnderline43)
        Me._tabPanel12.Controls.Add(Me.Check_LegendFrame)
        Me._tabPanel12.Controls.Add(Me.PanelNC107)
        Me._tabPanel12.Controls.Add(Me.Btn_LegendFrame)
        Me._tabPanel12.Controls.Add(Me.Spin_LegendTransparency)
        Me._tabPanel12.Controls.Add(Me.Label157)
        Me._tabPanel12.Controls.Add(Me.Btn_LegendFill)
        Me._tabPanel12.Controls.Add(Me.Check_LegendFill)
        Me._tabPanel12.Controls.Add(Me.PanelNC109)
        Me._tabPanel12.Controls.Add(Me.Spin_LegendShiftH)
        Me._tabPanel12.Controls.Add(Me.Spin_LegendShiftV)
        Me._tabPanel12.Controls.Add(Me.Spin_DataWidth)
        Me._tabPanel12.Controls.Add(Me.Spin_DataHeight)
        Me._tabPanel12.Controls.Add(Me.Spin_LegendMarginLeft)
        Me._tabPanel12.Controls.Add(Me.Spin_ExNumGroups)
        Me._tabPanel12.Controls.Add(Me.Radio_5)
        Me._tabPanel12.Controls.Add(Me.Radio_14)
        Me._tabPanel12.Controls.Add(Me.Radio_9)
        Me._tabPanel12.Controls.Add(Me.Radio_4)
        Me._tabPanel12.Controls.Add(Me.Radio_18)
        Me._tabPanel12.Controls.Add(Me.Radio_13)
        Me._tabPanel12.Controls.Add(Me.Radio_8)
        Me._tabPanel12.Controls.Add(Me.Radio_21)
        Me._tabPanel12.Controls.Add(Me.Radio_20)
        Me._tabPanel12.Controls.Add(Me.Radio_19)
        Me._tabPanel12.Controls.Add(Me.Radio_3)
        Me._tabPanel12.Controls.Add(Me.Radio_2)
        Me._tabPanel12.Controls.Add(Me.Radio_1)
        Me._tabPanel12.Controls.Add(Me.Radio_17)
        Me._tabPanel12.Controls.Add(Me.Radio_16)
        Me._tabPanel12.Controls.Add(Me.Radio_15)
        Me._tabPanel12.Controls.Add(Me.Radio_12)
        Me._tabPanel12.Controls.Add(Me.Radio_11)
        Me._tabPanel12.Controls.Add(Me.Radio_10)
        Me._tabPanel12.Controls.Add(Me.Radio_7)
        Me._tabPanel12.Controls.Add(Me.Radio_6)
        Me._tabPanel12.Controls.Add(Me.Spin_GLabelSymbolSizeI)
        Me._tabPanel12.Controls.Add(Me.Btn_GLabelFontI)
        Me._tabPanel12.Controls.Add(Me.TextBox_RefLineY2)
        Me._tabPanel12.Controls.Add(Me.TextBox_RefLineX2)
        Me._tabPanel12.Controls.Add(Me.TextBox_RefLineY1)
        Me._tabPanel12.Controls.Add(Me.TextBox_RefLineX1)
        Me._tabPanel12.Controls.Add(Me.Btn_RefLine)
        Me._tabPanel12.Controls.Add(Me.Btn_AddLine)
        Me._tabPanel12.Controls.Add(Me.LabelNC14)
        Me._tabPanel12.Controls.Add(Me.LabelNC47)
        Me._tabPanel12.Controls.Add(Me.LabelNC48)
        Me._tabPanel12.Controls.Add(Me.LabelNC49)
        Me._tabPanel12.Controls.Add(Me.LabelNC46)
        Me._tabPanel12.Controls.Add(Me.PanelNC129)
        Me._tabPanel12.Controls.Add(Me.Btn_AddComment)
        Me._tabPanel12.Controls.Add(Me.PanelNC131)
        Me._tabPanel12.Controls.Add(Me.Btn_CommentFont)
        Me._tabPanel12.Controls.Add(Me.TextBox_Comment)
        Me._tabPanel12.Controls.Add(Me.TextBox_CommentLocationH)
        Me._tabPanel12.Controls.Add(Me.TextBox_CommentLocationV)
        Me._tabPanel12.Controls.Add(Me.Spin_CommentAngle)
        Me._tabPanel12.Controls.Add(Me.Label170)
        Me._tabPanel12.Controls.Add(Me.Spin_CommentShiftV)
        Me._tabPanel12.Controls.Add(Me.Spin_CommentShiftH)
        Me._tabPanel12.Controls.Add(Me.Label172)
        Me._tabPanel12.Controls.Add(Me.Btn_AddSymbol)
        Me._tabPanel12.Controls.Add(Me.PanelNC73)
        Me._tabPanel12.Controls.Add(Me.LabelNC50)
        Me._tabPanel12.Controls.Add(Me.LabelNC51)
        Me._tabPanel12.Controls.Add(Me.TextBox_RefSymbolY)
        Me._tabPanel12.Controls.Add(Me.LabelNC53)
        Me._tabPanel12.Controls.Add(Me.TextBox_RefSymbolX)
        Me._tabPanel12.Controls.Add(Me.LabelNC55)
        Me._tabPanel12.Controls.Add(Me.LabelNC57)
        Me._tabPanel12.Controls.Add(Me.LabelNC59)
        Me._tabPanel12.Controls.Add(Me.Btn_RefSym)
        Me._tabPanel12.Controls.Add(Me.HeadingUnderline54)
        Me._tabPanel12.Controls.Add(Me.Label176)
        Me._tabPanel12.Controls.Add(Me.TextBox_GLabelText)
        Me._tabPanel12.Controls.Add(Me.Btn_GLabelFont)
        Me._tabPanel12.Controls.Add(Me.Btn_GLabelShiftI)
        Me._tabPanel12.Controls.Add(Me.Panel2)
        Me._tabPanel12.Controls.Add(Me.HeadingUnderline38)
        Me._tabPanel12.Controls.Add(Me.Btn_GLabelShift)
        Me._tabPanel12.Controls.Add(Me.Check_GLabelCustomLabel)
        Me._tabPanel12.Controls.Add(Me.Check_GLabelCustomFont)
        Me._tabPanel12.Controls.Add(Me.Check_GLabelCustomLayout)
        Me._tabPanel12.Controls.Add(Me.Panel5)
        Me._tabPanel12.Controls.Add(Me.Label179)
        Me._tabPanel12.Controls.Add(Me.Label180)
        Me._tabPanel12.Controls.Add(Me.Spin_GLabelSymbolSize)
        Me._tabPanel12.Controls.Add(Me.HeadingUnderline39)
        Me._tabPanel12.Controls.Add(Me.Label173)
        Me._tabPanel12.Controls.Add(Me.DropDown_GLabelColorSource)
        Me._tabPanel12.Controls.Add(Me.PanelNC86)
        Me._tabPanel12.Controls.Add(Me.PanelNC85)
        Me._tabPanel12.Controls.Add(Me.PanelNC84)
        Me._tabPanel12.Controls.Add(Me.PanelNC92)
        Me._tabPanel12.Controls.Add(Me.Radio_25)
        Me._tabPanel12.Controls.Add(Me.Radio_24)
        Me._tabPanel12.Controls.Add(Me.Radio_23)
        Me._tabPanel12.Controls.Add(Me.Radio_22)
        Me._tabPanel12.Controls.Add(Me.Check_LegendSymbolDisplay)
        Me._tabPanel12.Controls.Add(Me.Spin_LegendSpacingAfter)
        Me._tabPanel12.Controls.Add(Me.Spin_LegendSpacingBefore)
        Me._tabPanel12.Controls.Add(Me.Spin_LegendMarginRight)
        Me._tabPanel12.Controls.Add(Me.Spin_LegendMarginTop)
        Me._tabPanel12.Controls.Add(Me.Spin_LegendMarginBottom)
        Me._tabPanel12.Controls.Add(Me.Spin_LegMargInBetweenColumns)
        Me._tabPanel12.Controls.Add(Me.Spin_LegMargInBottom)
        Me._tabPanel12.Controls.Add(Me.Spin_LegMargInTop)
        Me._tabPanel12.Controls.Add(Me.Spin_LegMargInRight)
        Me._tabPanel12.Controls.Add(Me.Spin_LegMargInLeft)
        Me._tabPanel12.Controls.Add(Me.DropDown_LegendVertSpacingGrp)
        Me._tabPanel12.Controls.Add(Me.DropDown_LegendUseSizeGrp)
        Me._tabPanel12.Controls.Add(Me.DropDown_LegendDispSymGrp)
        Me._tabPanel12.Controls.Add(Me.Check_GLabelCustomSize)
        Me._tabPanel12.Controls.Add(Me.Check_LegendShowGroups)
        Me._tabPanel12.Controls.Add(Me.Spin_LegendMargSymText)
        Me._tabPanel12.Controls.Add(Me.DropDown_NumLegendColumns)
        Me._tabPanel12.Controls.Add(Me.DropDown_LegendEntryOrder)
        Me._tabPanel12.Controls.Add(Me.Check_LegendNewColGroup)
        Me._tabPanel12.Controls.Add(Me.Check_LegendShowTitle2)
        Me._tabPanel12.Controls.Add(Me.Btn_Legend2Shift)
        Me._tabPanel12.Controls.Add(Me.Combo_Legend2)
        Me._tabPanel12.Controls.Add(Me.Btn_Legend2Font)
        Me._tabPanel12.Controls.Add(Me.Check_LegendShowTitle)
        Me._tabPanel12.Controls.Add(Me.Spin_GLabVSpace)
        Me._tabPanel12.Controls.Add(Me.Check_LegendVSpaceGroup)
        Me._tabPanel12.Controls.Add(Me.Spin_LegendMargBetweenRows)
        Me._tabPanel12.Controls.Add(Me.ListBox_GroupLegend)
        Me._tabPanel12.Controls.Add(Me.ListBox_ExtraLines)
        Me._tabPanel12.Controls.Add(Me.ListBox_ExtraSymbols)
        Me._tabPanel12.Controls.Add(Me.ListBox_Comment)
        Me._tabPanel12.Controls.Add(Me.PanelNC72)
        Me._tabPanel12.Controls.Add(Me.PanelNC103)
        Me._tabPanel12.Controls.Add(Me.TextBox_LegendTitleGroup)
        Me._tabPanel12.Controls.Add(Me.Check_LegendTitleGroup)
        Me._tabPanel12.Controls.Add(Me.Btn_LegendTitleLayoutGroup)
        Me._tabPanel12.Controls.Add(Me.Btn_LegendTitleFontGroup)
        Me._tabPanel12.Controls.Add(Me.PanelNC159)
        Me._tabPanel12.Controls.Add(Me.HeadingUnderline8)
        Me._tabPanel12.Controls.Add(Me.PanelNC22)
        Me._tabPanel12.Controls.Add(Me.LabelNC12)
        Me._tabPanel12.Controls.Add(Me.LabelNC26)
        Me._tabPanel12.Controls.Add(Me.LabelNC42)
        Me._tabPanel12.Controls.Add(Me.LabelNC45)
        Me._tabPanel12.Controls.Add(Me.LabelNC56)
        Me._tabPanel12.Controls.Add(Me.PanelNC45)
        Me._tabPanel12.Controls.Add(Me.HeadingUnderline21)
        Me._tabPanel12.Controls.Add(Me.Label22)
        Me._tabPanel12.Controls.Add(Me.Label43)
        Me._tabPanel12.Controls.Add(Me.Label42)
        Me._tabPanel12.Controls.Add(Me.Label24)
        Me._tabPanel12.Controls.Add(Me.Label23)
        Me._tabPanel12.Controls.Add(Me.Btn_LegendOrderDown)
        Me._tabPanel12.Controls.Add(Me.Btn_LegendOrderUp)
        Me._tabPanel12.Controls.Add(Me.Label107)
        Me._tabPanel12.Controls.Add(Me.Btn_DeleteLine)
        Me._tabPanel12.Controls.Add(Me.Btn_DeleteSymbol)
        Me._tabPanel12.Controls.Add(Me.Btn_DeleteComment)
        Me._tabPanel12.Controls.Add(Me.PanelNC66)
        Me._tabPanel12.Controls.Add(Me.Btn_PaintDown)
        Me._tabPanel12.Controls.Add(Me.Btn_PaintUp)
        Me._tabPanel12.Controls.Add(Me.ListBox_DrawOrder)
        Me._tabPanel12.Controls.Add(Me.Label111)
        Me._tabPanel12.Controls.Add(Me.HeadingLine4)
        Me._tabPanel12.Controls.Add(Me.Btn_PaintLast)
        Me._tabPanel12.Controls.Add(Me.Btn_PaintFirst)
        Me._tabPanel12.Controls.Add(Me.Label108)
        Me._tabPanel12.Controls.Add(Me.LabelNC23)
        Me._tabPanel12.Controls.Add(Me.LabelNC22)
        Me._tabPanel12.Controls.Add(Me.LabelNC24)
        Me._tabPanel12.Controls.Add(Me.LabelNC27)
        Me._tabPanel12.Controls.Add(Me.LabelNC25)
        Me._tabPanel12.Controls.Add(Me.HeadingUnderline6)
        Me._tabPanel12.Controls.Add(Me.HeadingLine2)
        Me._tabPanel12.Controls.Add(Me.Check_ExYIntsOnly)
        Me._tabPanel12.Controls.Add(Me.LabelNC32)
        Me._tabPanel12.Controls.Add(Me.Spin_ExNumPoints)
        Me._tabPanel12.Controls.Add(Me.LabelNC52)
        Me._tabPanel12.Controls.Add(Me.Combo_ExYMax)
        Me._tabPanel12.Controls.Add(Me.LabelNC60)
        Me._tabPanel12.Controls.Add(Me.Combo_ExYMin)
        Me._tabPanel12.Controls.Add(Me.PanelNC24)
        Me._tabPanel12.Controls.Add(Me.HeadingUnderline9)
        Me._tabPanel12.Controls.Add(Me.Btn_ExNewData)
        Me._tabPanel12.Controls.Add(Me.PanelNC67)
        Me._tabPanel12.Controls.Add(Me.HeadingUnderline10)
        Me._tabPanel12.Controls.Add(Me.Check_BackgroundFrame)
        Me._tabPanel12.Controls.Add(Me.PanelNC68)
        Me._tabPanel12.Controls.Add(Me.Btn_BackgroundFrame)
        Me._tabPanel12.Controls.Add(Me.PanelNC70)
        Me._tabPanel12.Controls.Add(Me.HeadingUnderline30)
        Me._tabPanel12.Controls.Add(Me.Check_BackgroundFill)
        Me._tabPanel12.Controls.Add(Me.PanelNC80)
        Me._tabPanel12.Controls.Add(Me.LabelNC33)
        Me._tabPanel12.Controls.Add(Me.Check_InteriorFill)
        Me._tabPanel12.Controls.Add(Me.PanelNC71)
        Me._tabPanel12.Controls.Add(Me.PanelBlueBorder4)
        Me._tabPanel12.Controls.Add(Me.PanelNC104)
        Me._tabPanel12.Controls.Add(Me.Panel_PicBox)
        Me._tabPanel12.Controls.Add(Me.Check_ExActualSize)
        Me._tabPanel12.Controls.Add(Me.Btn_ExDetach)
        Me._tabPanel12.Controls.Add(Me.Btn_ExHide)
        Me._tabPanel12.Controls.Add(Me.PanelNC108)
        Me._tabPanel12.Controls.Add(Me.PanelBlueBorder6)
        Me._tabPanel12.Controls.Add(Me.PanelNC105)
        Me._tabPanel12.Controls.Add(Me.Btn_Detach)
        Me._tabPanel12.Controls.Add(Me.LabelNC61)
        Me._tabPanel12.Controls.Add(Me.DropDown_ShowLegend)
        Me._tabPanel12.Controls.Add(Me.PanelNC110)
        Me._tabPanel12.Controls.Add(Me.PanelNC112)
        Me._tabPanel12.Controls.Add(Me.Panel_Help)
        Me._tabPanel12.Controls.Add(Me.Btn_Help)
        Me._tabPanel12.Controls.Add(Me.Panel_Symbols)
        Me._tabPanel12.Controls.Add(Me.DropDown_InteriorObjects)
        Me._tabPanel12.Controls.Add(Me.DropDown_DataType)
        Me._tabPanel12.Controls.Add(Me.DropDown_GroupDisplay)
        Me._tabPanel12.Controls.Add(Me.Combo_InteriorObjectsRadius)
        Me._tabPanel12.Controls.Add(Me.DropDown_Direction)
        Me._tabPanel12.Controls.Add(Me.Combo_ReferenceAngle)
        Me._tabPanel12.Controls.Add(Me.Combo_InteriorObjectsBins)
        Me._tabPanel12.Controls.Add(Me.Combo_RosePetalWidth)
        Me._tabPanel12.Controls.Add(Me.Combo_HistogramBasePercent)
        Me._tabPanel12.Controls.Add(Me.Combo_NumRadialAxes)
        Me._tabPanel12.Controls.Add(Me.Btn_InteriorObjectFills)
        Me._tabPanel12.Controls.Add(Me.Check_ShowInteriorObjectBorders)
        Me._tabPanel12.Controls.Add(Me.Btn_InteriorObjectBorders)
        Me._tabPanel12.Controls.Add(Me.Check_ShowInteriorObjectFills)
        Me._tabPanel12.Controls.Add(Me.Btn_RadialAxesLine)
        Me._tabPanel12.Controls.Add(Me.Btn_AlternateBinFill2)
        Me._tabPanel12.Controls.Add(Me.Check_ShowAlternateBinFill)
        Me._tabPanel12.Controls.Add(Me.Btn_AlternateBinFill1)
        Me._tabPanel12.Controls.Add(Me.Combo_ReferenceCircleRadius)
        Me._tabPanel12.Controls.Add(Me.Btn_ReferenceCircle)
        Me._tabPanel12.Controls.Add(Me.Check_ShowReferenceCircle)
        Me._tabPanel12.Controls.Add(Me.Check_ShowReferenceCircleMinorTickmarks)
        Me._tabPanel12.Controls.Add(Me.Btn_ReferenceCircleMinorTickmarkFormat)
        Me._tabPanel12.Controls.Add(Me.Check_ShowReferenceCircleMajorTickmarks)
        Me._tabPanel12.Controls.Add(Me.Btn_ReferenceCircleMajorTickmarkFormat)
        Me._tabPanel12.Controls.Add(Me.Btn_ReferenceCircleLabelFont)
        Me._tabPanel12.Controls.Add(Me.Check_ShowReferenceCircleLabels)
        Me._tabPanel12.Controls.Add(Me.Combo_ReferenceCircleNumMinorTicks)
        Me._tabPanel12.Controls.Add(Me.Combo_ReferenceCircleNumMajorTicks)
        Me._tabPanel12.Controls.Add(Me.Combo_ReferenceCircleLabelRadiusAdd)
        Me._tabPanel12.Controls.Add(Me.DropDown_LegendSymbolColorFrom)
        Me._tabPanel12.Controls.Add(Me.Combo_BinOffset)
        Me._tabPanel12.Controls.Add(Me.Btn_MagnitudeCircles)
        Me._tabPanel12.Controls.Add(Me.Check_ShowMagnitudeCircles)
        Me._tabPanel12.Controls.Add(Me.Spin_MagnitudeLabelShiftVertical)
        Me._tabPanel12.Controls.Add(Me.Spin_MagnitudeLabelShiftHorizontal)
        Me._tabPanel12.Controls.Add(Me.Btn_MagnitudeLine)
        Me._tabPanel12.Controls.Add(Me.Combo_MagnitudeLabelAngle)
        Me._tabPanel12.Controls.Add(Me.Check_ShowMagnitudeLine)
        Me._tabPanel12.Controls.Add(Me.Btn_MagnitudeLabelFont)
        Me._tabPanel12.Controls.Add(Me.Check_ShowMagnitudeLabels)
        Me._tabPanel12.Controls.Add(Me.Combo_NumMagnitudeCircles)
        Me._tabPanel12.Controls.Add(Me.DropDown_MagnitudeType)
        Me._tabPanel12.Controls.Add(Me.PanelNC123)
        Me._tabPanel12.Controls.Add(Me.Btn_MeanLines)
        Me._tabPanel12.Controls.Add(Me.LabelNC77)
        Me._tabPanel12.Controls.Add(Me.Combo_MeanLineRadius)
        Me._tabPanel12.Controls.Add(Me.PanelNC122)
        Me._tabPanel12.Controls.Add(Me.Btn_MeanSymbols)
        Me._tabPanel12.Controls.Add(Me.LabelNC76)
        Me._tabPanel12.Controls.Add(Me.Combo_MeanSymbolRadius)
        Me._tabPanel12.Controls.Add(Me.Check_ShowMeanLines)
        Me._tabPanel12.Controls.Add(Me.Check_ShowMeanSymbols)
        Me._tabPanel12.Controls.Add(Me.PanelNC164)
        Me._tabPanel12.Controls.Add(Me.HeadingUnderline41)
        Me._tabPanel12.Controls.Add(Me.Check_ShowSymbols)
        Me._tabPanel12.Controls.Add(Me.PanelNC116)
        Me._tabPanel12.Controls.Add(Me.Combo_BinOffsetData)
        Me._tabPanel12.Controls.Add(Me.LabelNC99)
        Me._tabPanel12.Controls.Add(Me.LabelNC82)
        Me._tabPanel12.Controls.Add(Me.Combo_RawDataWidth)
        Me._tabPanel12.Controls.Add(Me.LabelNC80)
        Me._tabPanel12.Controls.Add(Me.Combo_RawDataRadius)
        Me._tabPanel12.Controls.Add(Me.Btn_Symbols)
        Me._tabPanel12.Controls.Add(Me.LabelNC73)
        Me._tabPanel12.Controls.Add(Me.Combo_RawDataBins)
        Me._tabPanel12.Controls.Add(Me.LabelNC100)
        Me._tabPanel12.Controls.Add(Me.LabelNC84)
        Me._tabPanel12.Controls.Add(Me.Combo_InteriorObjectsMax)
        Me._tabPanel12.Controls.Add(Me.PanelNC153)
        Me._tabPanel12.Controls.Add(Me.HeadingUnderline48)
        Me._tabPanel12.Controls.Add(Me.LabelNC92)
        Me._tabPanel12.Controls.Add(Me.PanelNC97)
        Me._tabPanel12.Controls.Add(Me.PanelNC100)
        Me._tabPanel12.Controls.Add(Me.DropDown_TLabelShowSymbols)
        Me._tabPanel12.Controls.Add(Me.Label225)
        Me._tabPanel12.Controls.Add(Me.TextBox_LegendSeparator)
        Me._tabPanel12.Controls.Add(Me.Label223)
        Me._tabPanel12.Controls.Add(Me.DropDown_LegendLabelOrder)
        Me._tabPanel12.Controls.Add(Me.Label204)
        Me._tabPanel12.Controls.Add(Me.Check_ShowByGroups)
        Me._tabPanel12.Controls.Add(Me.ListBox_TrendLines)
        Me._tabPanel12.Controls.Add(Me.PanelNC91)
        Me._tabPanel12.Controls.Add(Me.PanelNC114)
        Me._tabPanel12.Controls.Add(Me.Btn_LegendTitleLayoutTrend)
        Me._tabPanel12.Controls.Add(Me.Btn_LegendTitleFontTrend)
        Me._tabPanel12.Controls.Add(Me.TextBox_LegendTitleTrend)
        Me._tabPanel12.Controls.Add(Me.Check_LegendTitleTrend)
        Me._tabPanel12.Controls.Add(Me.PanelNC142)
        Me._tabPanel12.Controls.Add(Me.Spin_TLabVSpace)
        Me._tabPanel12.Controls.Add(Me.Check_LegendVSpaceTrend)
        Me._tabPanel12.Controls.Add(Me.Check_LegendNewColTrend)
        Me._tabPanel12.Controls.Add(Me.PanelNC90)
        Me._tabPanel12.Controls.Add(Me.Spin_TLabelLengthI)
        Me._tabPanel12.Controls.Add(Me.Spin_TLabelWidthI)
        Me._tabPanel12.Controls.Add(Me.Btn_TLabelShiftI)
        Me._tabPanel12.Controls.Add(Me.Btn_TLabelFontI)
        Me._tabPanel12.Controls.Add(Me.Combo_TrendLineLabel)
        Me._tabPanel12.Controls.Add(Me.Check_TLabelCustomLength)
        Me._tabPanel12.Controls.Add(Me.Check_TLabelCustomWidth)
        Me._tabPanel12.Controls.Add(Me.Check_TLabelCustomLayout)
        Me._tabPanel12.Controls.Add(Me.Check_TLabelCustomFont)
        Me._tabPanel12.Controls.Add(Me.Spin_TLabelWidth)
        Me._tabPanel12.Controls.Add(Me.Spin_TLabelLength)
        Me._tabPanel12.Controls.Add(Me.DropDown_TLabelWidthSource)
        Me._tabPanel12.Controls.Add(Me.DropDown_TLabelColorSource)
        Me._tabPanel12.Controls.Add(Me.Btn_TLabelShift)
        Me._tabPanel12.Controls.Add(Me.Btn_TLabelFont)
        Me._tabPanel12.Controls.Add(Me.Btn_LegendTitleLayoutRefSym)
        Me._tabPanel12.Controls.Add(Me.Btn_LegendTitleFontRefSym)
        Me._tabPanel12.Controls.Add(Me.TextBox_LegendTitleRefSym)
        Me._tabPanel12.Controls.Add(Me.Check_LegendTitleRefSym)
        Me._tabPanel12.Controls.Add(Me.Spin_RLabVSpace)
        Me._tabPanel12.Controls.Add(Me.Check_LegendVSpaceRefSym)
        Me._tabPanel12.Controls.Add(Me.Check_LegendNewColRefSym)
        Me._tabPanel12.Controls.Add(Me.Spin_SLabelSymbolSizeI)
        Me._tabPanel12.Controls.Add(Me.Check_SLabelCustomSize)
        Me._tabPanel12.Controls.Add(Me.TextBox_RefSymbolLabel)
        Me._tabPanel12.Controls.Add(Me.Btn_SLabelShiftI)
        Me._tabPanel12.Controls.Add(Me.Btn_SLabelFontI)
        Me._tabPanel12.Controls.Add(Me.Check_SLabCustomLayout)
        Me._tabPanel12.Controls.Add(Me.Check_SLabCustomFont)
        Me._tabPanel12.Controls.Add(Me.ListBox_LegendExtraSymbols)
        Me._tabPanel12.Controls.Add(Me.HeadingUnderline62)
        Me._tabPanel12.Controls.Add(Me.Panel14)
        Me._tabPanel12.Controls.Add(Me.Label215)
        Me._tabPanel12.Controls.Add(Me.HeadingUnderline61)
        Me._tabPanel12.Controls.Add(Me.Label221)
        Me._tabPanel12.Controls.Add(Me.Spin_SLabelSymbolSize)
        Me._tabPanel12.Controls.Add(Me.DropDown_LegendUseSizeRefSym)
        Me._tabPanel12.Controls.Add(Me.LabelNC67)
        Me._tabPanel12.Controls.Add(Me.DropDown_LegendDispSymRefSym)
        Me._tabPanel12.Controls.Add(Me.LabelNC66)
        Me._tabPanel12.Controls.Add(Me.Panel16)
        Me._tabPanel12.Controls.Add(Me.Label208)
        Me._tabPanel12.Controls.Add(Me.DropDown_SLabelColorSource)
        Me._tabPanel12.Controls.Add(Me.Btn_SLabelShift)
        Me._tabPanel12.Controls.Add(Me.Btn_SLabelFont)
        Me._tabPanel12.Controls.Add(Me.HeadingUnderline63)
        Me._tabPanel12.Controls.Add(Me.PanelNC78)
        Me._tabPanel12.Controls.Add(Me.PanelNC79)
        Me._tabPanel12.Controls.Add(Me.ListBox_LegendExtraLines)
        Me._tabPanel12.Controls.Add(Me.PanelNC81)
        Me._tabPanel12.Controls.Add(Me.PanelNC118)
        Me._tabPanel12.Controls.Add(Me.Btn_LegendTitleLayoutValue)
        Me._tabPanel12.Controls.Add(Me.Btn_LegendTitleFontValue)
        Me._tabPanel12.Controls.Add(Me.TextBox_LegendTitleValue)
        Me._tabPanel12.Controls.Add(Me.Check_LegendTitleValue)
        Me._tabPanel12.Controls.Add(Me.PanelNC143)
        Me._tabPanel12.Controls.Add(Me.Spin_VLabVSpace)
        Me._tabPanel12.Controls.Add(Me.Check_LegendVSpaceValue)
        Me._tabPanel12.Controls.Add(Me.Check_LegendNewColValue)
        Me._tabPanel12.Controls.Add(Me.TextBox_ValueLineLabel)
        Me._tabPanel12.Controls.Add(Me.PanelNC83)
        Me._tabPanel12.Controls.Add(Me.Spin_VLabelLengthI)
        Me._tabPanel12.Controls.Add(Me.PanelNC93)
        Me._tabPanel12.Controls.Add(Me.Spin_VLabelWidthI)
        Me._tabPanel12.Controls.Add(Me.PanelNC94)
        Me._tabPanel12.Controls.Add(Me.Btn_VLabelShiftI)
        Me._tabPanel12.Controls.Add(Me.PanelNC95)
        Me._tabPanel12.Controls.Add(Me.Btn_VLabelFontI)
        Me._tabPanel12.Controls.Add(Me.Label186)
        Me._tabPanel12.Controls.Add(Me.Check_VLabCustomLength)
        Me._tabPanel12.Controls.Add(Me.Check_VLabCustomWidth)
        Me._tabPanel12.Controls.Add(Me.Check_VLabCustomLayout)
        Me._tabPanel12.Controls.Add(Me.Check_VLabCustomFont)
        Me._tabPanel12.Controls.Add(Me.HeadingUnderline58)
        Me._tabPanel12.Controls.Add(Me.Panel11)
        Me._tabPanel12.Controls.Add(Me.PanelNC96)
        Me._tabPanel12.Controls.Add(Me.Spin_VLabelWidth)
        Me._tabPanel12.Controls.Add(Me.Label192)
        Me._tabPanel12.Controls.Add(Me.Spin_VLabelLength)
        Me._tabPanel12.Controls.Add(Me.Label193)
        Me._tabPanel12.Controls.Add(Me.LabelNC54)
        Me._tabPanel12.Controls.Add(Me.DropDown_VLabelWidthSource)
        Me._tabPanel12.Controls.Add(Me.HeadingUnderline59)
        Me._tabPanel12.Controls.Add(Me.Panel13)
        Me._tabPanel12.Controls.Add(Me.Label202)
        Me._tabPanel12.Controls.Add(Me.DropDown_VLabelColorSource)
        Me._tabPanel12.Controls.Add(Me.Btn_VLabelShift)
        Me._tabPanel12.Controls.Add(Me.Btn_VLabelFont)
        Me._tabPanel12.Controls.Add(Me.HeadingUnderline60)
        Me._tabPanel12.Controls.Add(Me.PanelNC133)
        Me._tabPanel12.Controls.Add(Me.Btn_LegendEntryOrderDown)
        Me._tabPanel12.Controls.Add(Me.Btn_LegendEntryOrderUp)
        Me._tabPanel12.Controls.Add(Me.Label177)
        Me._tabPanel12.Controls.Add(Me.HeadingUnderline64)
        Me._tabPanel12.Controls.Add(Me.Radio_ExampleCustom)
        Me._tabPanel12.Controls.Add(Me.Radio_ExampleAuto)
        Me._tabPanel12.Controls.Add(Me.Btn_RefCircleLabelFormat)
        Me._tabPanel12.Controls.Add(Me.Btn_MagLabelFormat)
        Me._tabPanel12.Controls.Add(Me.HeadingLine6)
        Me._tabPanel12.Controls.Add(Me.HeadingLine5)
        Me._tabPanel12.Controls.Add(Me.HeadingLine1)
        Me._tabPanel12.Controls.Add(Me.HeadingLine7)
        Me._tabPanel12.Controls.Add(Me.Check_CancelInteractive)
        Me._tabPanel12.Controls.Add(Me.listBoxGroupLegend)
        Me._tabPanel12.Controls.Add(Me.listBoxExtraLines)
        Me._tabPanel12.Controls.Add(Me.listBoxExtraSymbols)
        Me._tabPanel12.Controls.Add(Me.listBoxComment)
        Me._tabPanel12.Controls.Add(Me.textBoxLegendTitleGroup)
        Me._tabPanel12.Controls.Add(Me.checkLegendTitleGroup)
        Me._tabPanel12.Controls.Add(Me.btnLegendTitleLayoutGroup)
        Me._tabPanel12.Controls.Add(Me.btnLegendTitleFontGroup)
        Me._tabPanel12.Controls.Add(Me.btnLegendOrderDown)
        Me._tabPanel12.Controls.Add(Me.btnLegendOrderUp)
        Me._tabPanel12.Controls.Add(Me.btnDeleteLine)
        Me._tabPanel12.Controls.Add(Me.btnDeleteSymbol)
        Me._tabPanel12.Controls.Add(Me.btnDeleteComment)
        Me._tabPanel12.Controls.Add(Me.btnPaintDown)
        Me._tabPanel12.Controls.Add(Me.btnPaintUp)
        Me._tabPanel12.Controls.Add(Me.listBoxDrawOrder)
        Me._tabPanel12.Controls.Add(Me.btnPaintLast)
        Me._tabPanel12.Controls.Add(Me.btnPaintFirst)
        Me._tabPanel12.Controls.Add(Me.comboLegend)
        Me._tabPanel12.Controls.Add(Me.btnLegendFont)
        Me._tabPanel12.Controls.Add(Me.btnTitleTop1Font)
        Me._tabPanel12.Controls.Add(Me.checkLegend)
        Me._tabPanel12.Controls.Add(Me.checkTitleTop1)
        Me._tabPanel12.Controls.Add(Me.btnTitleBottom2Font)
        Me._tabPanel12.Controls.Add(Me.btnTitleTop2Font)
        Me._tabPanel12.Controls.Add(Me.comboTitleBottom2)
        Me._tabPanel12.Controls.Add(Me.checkTitleTop2)
        Me._tabPanel12.Controls.Add(Me.comboTitleBottom1)
        Me._tabPanel12.Controls.Add(Me.comboTitleTop2)
        Me._tabPanel12.Controls.Add(Me.checkTitleBottom2)
        Me._tabPanel12.Controls.Add(Me.checkTitleBottom1)
        Me._tabPanel12.Controls.Add(Me.comboTitleTop1)
        Me._tabPanel12.Controls.Add(Me.btnTitleBottom1Font)
        Me._tabPanel12.Controls.Add(Me.btnInteriorFill)
        Me._tabPanel12.Controls.Add(Me.btnBackgroundFill)
        Me._tabPanel12.Controls.Add(Me.tabButton11)
        Me._tabPanel12.Controls.Add(Me.btnTitleBottom2Shift)
        Me._tabPanel12.Controls.Add(Me.btnTitleTop1Shift)
        Me._tabPanel12.Controls.Add(Me.btnTitleBottom1Shift)
        Me._tabPanel12.Controls.Add(Me.btnTitleTop2Shift)
        Me._tabPanel12.Controls.Add(Me.btnLegendShift)
        Me._tabPanel12.Controls.Add(Me.btnTitleRight2Shift)
        Me._tabPanel12.Controls.Add(Me.comboTitleRight2)
        Me._tabPanel12.Controls.Add(Me.btnTitleRight2Font)
        Me._tabPanel12.Controls.Add(Me.btnTitleRight1Shift)
        Me._tabPanel12.Controls.Add(Me.comboTitleRight1)
        Me._tabPanel12.Controls.Add(Me.btnTitleRight1Font)
        Me._tabPanel12.Controls.Add(Me.AngleComboBox)
        Me._tabPanel12.Controls.Add(Me.ApplyButton)
        Me._tabPanel12.Controls.Add(Me.AxesCheckBox)
        Me._tabPanel12.Controls.Add(Me.BackButton)
        Me._tabPanel12.Controls.Add(Me.BottomBlueBorderPanel)
        Me._tabPanel12.Controls.Add(Me.Button02)
        Me._tabPanel12.Controls.Add(Me.Button03)
        Me._tabPanel12.Controls.Add(Me.Button04)
        Me._tabPanel12.Controls.Add(Me.Button05)
        Me._tabPanel12.Controls.Add(Me.Button06)
        Me._tabPanel12.Controls.Add(Me.Button07)
        Me._tabPanel12.Controls.Add(Me.Button11)
        Me._tabPanel12.Controls.Add(Me.Button12)
        Me._tabPanel12.Controls.Add(Me.Button16)
        Me._tabPanel12.Controls.Add(Me.Button19)
        Me._tabPanel12.Controls.Add(Me.Button2)
        Me._tabPanel12.Controls.Add(Me.Button21)
        Me._tabPanel12.Controls.Add(Me.Button22)
        Me._tabPanel12.Controls.Add(Me.Button3)
        Me._tabPanel12.Controls.Add(Me.Button32)
        Me._tabPanel12.Controls.Add(Me.Button4)
        Me._tabPanel12.Controls.Add(Me.Button42)
        Me._tabPanel12.Controls.Add(Me.Button49)
        Me._tabPanel12.Controls.Add(Me.Button5)
        Me._tabPanel12.Controls.Add(Me.Button52)
        Me._tabPanel12.Controls.Add(Me.Button6)
        Me._tabPanel12.Controls.Add(Me.Button7)
        Me._tabPanel12.Controls.Add(Me.Button8)
        Me._tabPanel12.Controls.Add(Me.Button9)
        Me._tabPanel12.Controls.Add(Me.Button92)
        Me._tabPanel12.Controls.Add(Me.Button93)
        Me._tabPanel12.Controls.Add(Me.Button96)
        Me._tabPanel12.Controls.Add(Me.Button97)
        Me._tabPanel12.Controls.Add(Me.ButtonOrange2)
        Me._tabPanel12.Controls.Add(Me.ButtonPanel)
        Me._tabPanel12.Controls.Add(Me.ButtonSlot024)
        Me._tabPanel12.Controls.Add(Me.ButtonSlot025)
        Me._tabPanel12.Controls.Add(Me.ButtonSlot026)
        Me._tabPanel12.Controls.Add(Me.ButtonSlot027)
        Me._tabPanel12.Controls.Add(Me.ButtonSlot032)
        Me._tabPanel12.Controls.Add(Me.ButtonSlot033)
        Me._tabPanel12.Controls.Add(Me.ButtonSlot034)
        Me._tabPanel12.Controls.Add(Me.ButtonSlot035)
        Me._tabPanel12.Controls.Add(Me.ButtonSlot05)
        Me._tabPanel12.Controls.Add(Me.ButtonSlot050)
        Me._tabPanel12.Controls.Add(Me.ButtonSlot051)
        Me._tabPanel12.Controls.Add(Me.ButtonSlot07)
        Me._tabPanel12.Controls.Add(Me.ButtonSlot078)
        Me._tabPanel12.Controls.Add(Me.ButtonSlot079)
        Me._tabPanel12.Controls.Add(Me.ButtonSlot080)
        Me._tabPanel12.Controls.Add(Me.ButtonSlot081)
        Me._tabPanel12.Controls.Add(Me.ButtonSlot082)
        Me._tabPanel12.Controls.Add(Me.ButtonSlot083)
        Me._tabPanel12.Controls.Add(Me.ButtonSlot084)
        Me._tabPanel12.Controls.Add(Me.ButtonSlot085)
        Me._tabPanel12.Controls.Add(Me.ButtonSlot086)
        Me._tabPanel12.Controls.Add(Me.ButtonSlot087)
        Me._tabPanel12.Controls.Add(Me.ButtonSlot098)
        Me._tabPanel12.Controls.Add(Me.ButtonSlot099)
        Me._tabPanel12.Controls.Add(Me.ButtonSlot102)
        Me._tabPanel12.Controls.Add(Me.ButtonSlot103)
        Me._tabPanel12.Controls.Add(Me.ButtonSlot104)
        Me._tabPanel12.Controls.Add(Me.ButtonSlot105)
        Me._tabPanel12.Controls.Add(Me.ButtonSlot108)
        Me._tabPanel12.Controls.Add(Me.ButtonSlot27)
        Me._tabPanel12.Controls.Add(Me.ButtonSlot28)
        Me._tabPanel12.Controls.Add(Me.ButtonSlot36)
        Me._tabPanel12.Controls.Add(Me.ButtonSlot37)
        Me._tabPanel12.Controls.Add(Me.ButtonSlot50)
        Me._tabPanel12.Controls.Add(Me.ButtonSlot52)
        Me._tabPanel12.Controls.Add(Me.CancelButtonOrange)
        Me._tabPanel12.Controls.Add(Me.ChartPanel2)
        Me._tabPanel12.Controls.Add(Me.ChartPanel3)
        Me._tabPanel12.Controls.Add(Me.CheckBox03)
        Me._tabPanel12.Controls.Add(Me.CheckBox1)
        Me._tabPanel12.Controls.Add(Me.CheckBox104)
        Me._tabPanel12.Controls.Add(Me.CheckBox105)
        Me._tabPanel12.Controls.Add(Me.CheckBox12)
        Me._tabPanel12.Controls.Add(Me.CheckBox13)
        Me._tabPanel12.Controls.Add(Me.CheckBox14)
        Me._tabPanel12.Controls.Add(Me.CheckBox17)
        Me._tabPanel12.Controls.Add(Me.CheckBox22)
        Me._tabPanel12.Controls.Add(Me.CheckBox23)
        Me._tabPanel12.Controls.Add(Me.CheckBox37)
        Me._tabPanel12.Controls.Add(Me.CheckBox47)
        Me._tabPanel12.Controls.Add(Me.CheckBox50)
        Me._tabPanel12.Controls.Add(Me.CheckBox6)
        Me._tabPanel12.Controls.Add(Me.CheckBox62)
        Me._tabPanel12.Controls.Add(Me.CheckBox63)
        Me._tabPanel12.Controls.Add(Me.CheckBox66)
        Me._tabPanel12.Controls.Add(Me.CheckBox67)
        Me._tabPanel12.Controls.Add(Me.CheckBox7)
        Me._tabPanel12.Controls.Add(Me.CheckBox82)
        Me._tabPanel12.Controls.Add(Me.CheckBox83)
        Me._tabPanel12.Controls.Add(Me.CheckBox88)
        Me._tabPanel12.Controls.Add(Me.CheckBox89)
        Me._tabPanel12.Controls.Add(Me.CheckBox98)
        Me._tabPanel12.Controls.Add(Me.CheckBox99)
        Me._tabPanel12.Controls.Add(Me.CheckBoxSlot028)
        Me._tabPanel12.Controls.Add(Me.CheckBoxSlot029)
        Me._tabPanel12.Controls.Add(Me.CheckBoxSlot030)
        Me._tabPanel12.Controls.Add(Me.CheckBoxSlot031)
        Me._tabPanel12.Controls.Add(Me.CheckBoxSlot038)
        Me._tabPanel12.Controls.Add(Me.CheckBoxSlot039)
        Me._tabPanel12.Controls.Add(Me.CheckBoxSlot044)
        Me._tabPanel12.Controls.Add(Me.CheckBoxSlot045)
        Me._tabPanel12.Controls.Add(Me.CheckBoxSlot046)
        Me._tabPanel12.Controls.Add(Me.CheckBoxSlot047)
        Me._tabPanel12.Controls.Add(Me.CheckBoxSlot10)
        Me._tabPanel12.Controls.Add(Me.CheckBoxSlot11)
        Me._tabPanel12.Controls.Add(Me.CheckBoxSlot12)
        Me._tabPanel12.Controls.Add(Me.CheckBoxSlot13)
        Me._tabPanel12.Controls.Add(Me.CheckBoxSlot39)
        Me._tabPanel12.Controls.Add(Me.CheckBoxSlot42)
        Me._tabPanel12.Controls.Add(Me.CheckBoxSlot43)
        Me._tabPanel12.Controls.Add(Me.CheckBoxSlot47)
        Me._tabPanel12.Controls.Add(Me.CheckBoxSlot54)
        Me._tabPanel12.Controls.Add(Me.CheckBoxSlot55)
        Me._tabPanel12.Controls.Add(Me.CheckedList1)
        Me._tabPanel12.Controls.Add(Me.CheckedList2)
        Me._tabPanel12.Controls.Add(Me.CheckedList3)
        Me._tabPanel12.Controls.Add(Me.CheckedList4)
        Me._tabPanel12.Controls.Add(Me.CloseButton)
        Me._tabPanel12.Controls.Add(Me.CloseButton2)
        Me._tabPanel12.Controls.Add(Me.CloseButton3)
        Me._tabPanel12.Controls.Add(Me.ColorComboBox)
        Me._tabPanel12.Controls.Add(Me.ComboBox01)
        Me._tabPanel12.Controls.Add(Me.ComboBox1)
        Me._tabPanel12.Controls.Add(Me.ComboBox11)
        Me._tabPanel12.Controls.Add(Me.ComboBox2)
        Me._tabPanel12.Controls.Add(Me.ComboBox23)
        Me._tabPanel12.Controls.Add(Me.ComboBox25)
        Me._tabPanel12.Controls.Add(Me.ComboBox27)
        Me._tabPanel12.Controls.Add(Me.ComboBox29)
        Me._tabPanel12.Controls.Add(Me.ComboBox3)
        Me._tabPanel12.Controls.Add(Me.ComboBox31)
        Me._tabPanel12.Controls.Add(Me.ComboBox4)
        Me._tabPanel12.Controls.Add(Me.ComboBox45)
        Me._tabPanel12.Controls.Add(Me.ComboBox5)
        Me._tabPanel12.Controls.Add(Me.ComboBox50)
        Me._tabPanel12.Controls.Add(Me.ComboBox51)
        Me._tabPanel12.Controls.Add(Me.ComboBox512)
        Me._tabPanel12.Controls.Add(Me.ComboBox53)
        Me._tabPanel12.Controls.Add(Me.ComboBox54)
        Me._tabPanel12.Controls.Add(Me.ComboBox55)
        Me._tabPanel12.Controls.Add(Me.ComboBox58)
        Me._tabPanel12.Controls.Add(Me.ComboBox59)
        Me._tabPanel12.Controls.Add(Me.ComboBox6)
        Me._tabPanel12.Controls.Add(Me.ComboBox7)
        Me._tabPanel12.Controls.Add(Me.ComboBox74)
        Me._tabPanel12.Controls.Add(Me.ComboBox75)
        Me._tabPanel12.Controls.Add(Me.ComboBox8)
        Me._tabPanel12.Controls.Add(Me.ComboBox80)
        Me._tabPanel12.Controls.Add(Me.ComboBox81)
        Me._tabPanel12.Controls.Add(Me.ComboBox9)
        Me._tabPanel12.Controls.Add(Me.ComboBox94)
        Me._tabPanel12.Controls.Add(Me.ComboBox95)
        Me._tabPanel12.Controls.Add(Me.ComboBoxSlot022)
        Me._tabPanel12.Controls.Add(Me.ComboBoxSlot023)
        Me._tabPanel12.Controls.Add(Me.ComboBoxSlot036)
        Me._tabPanel12.Controls.Add(Me.ComboBoxSlot037)
        Me._tabPanel12.Controls.Add(Me.ComboBoxSlot040)
        Me._tabPanel12.Controls.Add(Me.ComboBoxSlot041)
        Me._tabPanel12.Controls.Add(Me.ComboBoxSlot042)
        Me._tabPanel12.Controls.Add(Me.ComboBoxSlot043)
        Me._tabPanel12.Controls.Add(Me.ComboBoxSlot048)
        Me._tabPanel12.Controls.Add(Me.ComboBoxSlot049)
        Me._tabPanel12.Controls.Add(Me.ComboBoxSlot08)
        Me._tabPanel12.Controls.Add(Me.ComboBoxSlot100)
        Me._tabPanel12.Controls.Add(Me.ComboBoxSlot101)
        Me._tabPanel12.Controls.Add(Me.ComboBoxSlot106)
        Me._tabPanel12.Controls.Add(Me.ComboBoxSlot107)
        Me._tabPanel12.Controls.Add(Me.ComboBoxSlot22)
        Me._tabPanel12.Controls.Add(Me.ComboBoxSlot26)
        Me._tabPanel12.Controls.Add(Me.EighteenthRadioButton)
        Me._tabPanel12.Controls.Add(Me.EighthPanel)
        Me._tabPanel12.Controls.Add(Me.EighthRadioButton)
        Me._tabPanel12.Controls.Add(Me.EleventhRadioButton)
        Me._tabPanel12.Controls.Add(Me.ExportButton)
        Me._tabPanel12.Controls.Add(Me.ExportSplitButton)
        Me._tabPanel12.Controls.Add(Me.ExportSplitButton2)
        Me._tabPanel12.Controls.Add(Me.ExtraSymbolSplitButton)
        Me._tabPanel12.Controls.Add(Me.FifteenthRadioButton)
        Me._tabPanel12.Controls.Add(Me.FifthRadioButton)
        Me._tabPanel12.Controls.Add(Me.FirstButton)
        Me._tabPanel12.Controls.Add(Me.FirstRadioButton)
        Me._tabPanel12.Controls.Add(Me.FirstSpinBox)
        Me._tabPanel12.Controls.Add(Me.FirstTextBox)
        Me._tabPanel12.Controls.Add(Me.FontComboBox)
        Me._tabPanel12.Controls.Add(Me.FooterPanel)
        Me._tabPanel12.Controls.Add(Me.FooterPanel2)
        Me._tabPanel12.Controls.Add(Me.FourteenthRadioButton)
        Me._tabPanel12.Controls.Add(Me.FourthRadioButton)
        Me._tabPanel12.Controls.Add(Me.FourthTextBox)
        Me._tabPanel12.Controls.Add(Me.GridCheckBox)
        Me._tabPanel12.Controls.Add(Me.InnerPanel)
        Me._tabPanel12.Controls.Add(Me.LabelsCheckBox)
        Me._tabPanel12.Controls.Add(Me.LegendPanel)
        Me._tabPanel12.Controls.Add(Me.LegendPanel2)
        Me._tabPanel12.Controls.Add(Me.ListBox1)
        Me._tabPanel12.Controls.Add(Me.LogRadio)
        Me._tabPanel12.Controls.Add(Me.MainCheckBox)
        Me._tabPanel12.Controls.Add(Me.NcPanel)
        Me._tabPanel12.Controls.Add(Me.NextButton)
        Me._tabPanel12.Controls.Add(Me.NineteenthRadioButton)
        Me._tabPanel12.Controls.Add(Me.NinthRadioButton)
        Me._tabPanel12.Controls.Add(Me.NoteComboBox)
        Me._tabPanel12.Controls.Add(Me.NumGroupsBox)
        Me._tabPanel12.Controls.Add(Me.OkButton)
        Me._tabPanel12.Controls.Add(Me.OkButton2)
        Me._tabPanel12.Controls.Add(Me.OptionsPanel)
        Me._tabPanel12.Controls.Add(Me.OptionsPanel2)
        Me._tabPanel12.Controls.Add(Me.Panel03)
        Me._tabPanel12.Controls.Add(Me.Panel06)
        Me._tabPanel12.Controls.Add(Me.Panel07)
        Me._tabPanel12.Controls.Add(Me.Panel08)
        Me._tabPanel12.Controls.Add(Me.Panel09)
        Me._tabPanel12.Controls.Add(Me.Panel100)
        Me._tabPanel12.Controls.Add(Me.Panel101)
        Me._tabPanel12.Controls.Add(Me.Panel122)
        Me._tabPanel12.Controls.Add(Me.Panel18)
        Me._tabPanel12.Controls.Add(Me.Panel20)
        Me._tabPanel12.Controls.Add(Me.Panel22)
        Me._tabPanel12.Controls.Add(Me.Panel38)
        Me._tabPanel12.Controls.Add(Me.Panel42)
        Me._tabPanel12.Controls.Add(Me.Panel43)
        Me._tabPanel12.Controls.Add(Me.Panel64)
        Me._tabPanel12.Controls.Add(Me.Panel65)
        Me._tabPanel12.Controls.Add(Me.Panel68)
        Me._tabPanel12.Controls.Add(Me.Panel69)
        Me._tabPanel12.Controls.Add(Me.Panel72)
        Me._tabPanel12.Controls.Add(Me.Panel86)
        Me._tabPanel12.Controls.Add(Me.Panel87)
        Me._tabPanel12.Controls.Add(Me.Panel90)
        Me._tabPanel12.Controls.Add(Me.Panel91)
        Me._tabPanel12.Controls.Add(Me.Panel92)
        Me._tabPanel12.Controls.Add(Me.PanelSlot02)
        Me._tabPanel12.Controls.Add(Me.PanelSlot04)
        Me._tabPanel12.Controls.Add(Me.PanelSlot06)
        Me._tabPanel12.Controls.Add(Me.PanelSlot16)
        Me._tabPanel12.Controls.Add(Me.PanelSlot34)
        Me._tabPanel12.Controls.Add(Me.PanelSlot35)
        Me._tabPanel12.Controls.Add(Me.PanelSlot40)
        Me._tabPanel12.Controls.Add(Me.PanelSlot44)
        Me._tabPanel12.Controls.Add(Me.PanelSlot49)
        Me._tabPanel12.Controls.Add(Me.PanelSlot51)
        Me._tabPanel12.Controls.Add(Me.PlotButton)
        Me._tabPanel12.Controls.Add(Me.PlotTypeCombo)
        Me._tabPanel12.Controls.Add(Me.PrintButton)
        Me._tabPanel12.Controls.Add(Me.PrintButton2)
        Me._tabPanel12.Controls.Add(Me.RadioButton01)
        Me._tabPanel12.Controls.Add(Me.RadioButton02)
        Me._tabPanel12.Controls.Add(Me.RadioButton04)
        Me._tabPanel12.Controls.Add(Me.RadioButton06)
        Me._tabPanel12.Controls.Add(Me.RingComboBox)
        Me._tabPanel12.Controls.Add(Me.RunButton)
        Me._tabPanel12.Controls.Add(Me.SaveButton)
        Me._tabPanel12.Controls.Add(Me.ScaleComboBox)
        Me._tabPanel12.Controls.Add(Me.ScaleComboBox2)
        Me._tabPanel12.Controls.Add(Me.SecondaryActionButton)
        Me._tabPanel12.Controls.Add(Me.SecondButton)
        Me._tabPanel12.Controls.Add(Me.SecondRadioButton)
        Me._tabPanel12.Controls.Add(Me.SecondSpinBox)
        Me._tabPanel12.Controls.Add(Me.SecondTextBox)
        Me._tabPanel12.Controls.Add(Me.SectorComboBox)
        Me._tabPanel12.Controls.Add(Me.SeriesComboBox)
        Me._tabPanel12.Controls.Add(Me.SeriesComboBox2)
        Me._tabPanel12.Controls.Add(Me.SeriesSelector)
        Me._tabPanel12.Controls.Add(Me.SeventeenthRadioButton)
        Me._tabPanel12.Controls.Add(Me.SeventhRadioButton)
        Me._tabPanel12.Controls.Add(Me.ShowGridCheckBox)
        Me._tabPanel12.Controls.Add(Me.ShowLegendCheckBox)
        Me._tabPanel12.Controls.Add(Me.ShowValuesCheckBox)
        Me._tabPanel12.Controls.Add(Me.SixteenthRadioButton)
        Me._tabPanel12.Controls.Add(Me.SixthRadioButton)
        Me._tabPanel12.Controls.Add(Me.SpinBox)
        Me._tabPanel12.Controls.Add(Me.SpinBox1)
        Me._tabPanel12.Controls.Add(Me.SpinBox10)
        Me._tabPanel12.Controls.Add(Me.SpinBox102)
        Me._tabPanel12.Controls.Add(Me.SpinBox103)
        Me._tabPanel12.Controls.Add(Me.SpinBox106)
        Me._tabPanel12.Controls.Add(Me.SpinBox107)
        Me._tabPanel12.Controls.Add(Me.SpinBox11)
        Me._tabPanel12.Controls.Add(Me.SpinBox14)
        Me._tabPanel12.Controls.Add(Me.SpinBox15)
        Me._tabPanel12.Controls.Add(Me.SpinBox2)
        Me._tabPanel12.Controls.Add(Me.SpinBox24)
        Me._tabPanel12.Controls.Add(Me.SpinBox25)
        Me._tabPanel12.Controls.Add(Me.SpinBox30)
        Me._tabPanel12.Controls.Add(Me.SpinBox31)
        Me._tabPanel12.Controls.Add(Me.SpinBox36)
        Me._tabPanel12.Controls.Add(Me.SpinBox37)
        Me._tabPanel12.Controls.Add(Me.SpinBox40)
        Me._tabPanel12.Controls.Add(Me.SpinBox41)
        Me._tabPanel12.Controls.Add(Me.SpinBox412)
        Me._tabPanel12.Controls.Add(Me.SpinBox42)
        Me._tabPanel12.Controls.Add(Me.SpinBox422)
        Me._tabPanel12.Controls.Add(Me.SpinBox43)
        Me._tabPanel12.Controls.Add(Me.SpinBox44)
        Me._tabPanel12.Controls.Add(Me.SpinBox45)
        Me._tabPanel12.Controls.Add(Me.SpinBox46)
        Me._tabPanel12.Controls.Add(Me.SpinBox47)
        Me._tabPanel12.Controls.Add(Me.SpinBox48)
        Me._tabPanel12.Controls.Add(Me.SpinBox49)
        Me._tabPanel12.Controls.Add(Me.SpinBox72)
        Me._tabPanel12.Controls.Add(Me.SpinBox73)
        Me._tabPanel12.Controls.Add(Me.SpinBoxSlot01)
        Me._tabPanel12.Controls.Add(Me.SpinBoxSlot03)
        Me._tabPanel12.Controls.Add(Me.SpinBoxSlot17)
        Me._tabPanel12.Controls.Add(Me.SpinBoxSlot19)
        Me._tabPanel12.Controls.Add(Me.SpinBoxSlot41)
        Me._tabPanel12.Controls.Add(Me.SpinBoxSlot45)
        Me._tabPanel12.Controls.Add(Me.SplitButton)
        Me._tabPanel12.Controls.Add(Me.SplitButton0)
        Me._tabPanel12.Controls.Add(Me.SplitButton1)
        Me._tabPanel12.Controls.Add(Me.SplitButton12)
        Me._tabPanel12.Controls.Add(Me.SplitButton3)
        Me._tabPanel12.Controls.Add(Me.SplitButton36)
        Me._tabPanel12.Controls.Add(Me.SplitButton44)
        Me._tabPanel12.Controls.Add(Me.SplitButtonSlot052)
        Me._tabPanel12.Controls.Add(Me.SplitButtonSlot053)
        Me._tabPanel12.Controls.Add(Me.SplitButtonSlot054)
        Me._tabPanel12.Controls.Add(Me.SplitButtonSlot055)
        Me._tabPanel12.Controls.Add(Me.TenthRadioButton)
        Me._tabPanel12.Controls.Add(Me.TextBox01)
        Me._tabPanel12.Controls.Add(Me.TextBox02)
        Me._tabPanel12.Controls.Add(Me.TextBox03)
        Me._tabPanel12.Controls.Add(Me.TextBox04)
        Me._tabPanel12.Controls.Add(Me.TextBox05)
        Me._tabPanel12.Controls.Add(Me.TextBox06)
        Me._tabPanel12.Controls.Add(Me.TextBox1)
        Me._tabPanel12.Controls.Add(Me.TextBox12)
        Me._tabPanel12.Controls.Add(Me.TextBox2)
        Me._tabPanel12.Controls.Add(Me.TextBoxSlot38)
        Me._tabPanel12.Controls.Add(Me.TextBoxSlot48)
        Me._tabPanel12.Controls.Add(Me.ThirdRadioButton)
        Me._tabPanel12.Controls.Add(Me.ThirdSpinBox)
        Me._tabPanel12.Controls.Add(Me.ThirdTextBox)
        Me._tabPanel12.Controls.Add(Me.ThirteenthRadioButton)
        Me._tabPanel12.Controls.Add(Me.TitleLine2)
        Me._tabPanel12.Controls.Add(Me.ToolPanel)
        Me._tabPanel12.Controls.Add(Me.TwelfthRadioButton)
        Me._tabPanel12.Controls.Add(Me.TwentiethRadioButton)
        Me._tabPanel12.Controls.Add(Me.TwentyFirstRadioButton)
        Me._tabPanel12.Controls.Add(Me.UnitComboBox)
        Me._tabPanel12.Controls.Add(Me.UnitComboBox2)
        Me._tabPanel12.Controls.Add(Me.ValueComboBox)
        Me._tabPanel12.Controls.Add(Me.XAxisLine)
        Me._tabPanel12.Dock = System.Windows.Forms.DockStyle.Fill
        Me._tabPanel12.Name = "_tabPanel12"
        Me._tabButton15.Name = "_tabButton15"
        Me._tabButton14.Name = "_tabButton14"
        Me._tabButton13.Name = "_tabButton13"
        '
        '_tabPage13Main
        '
        Me._tabPage13Main.Name = "_tabPage13Main"
        Me._tabPage13Main.Size = New System.Drawing.Size(600, 450)
        '
        '_tabPage14Main
        '
        Me._tabPage14Main.Name = "_tabPage14Main"
        Me._tabPage14Main.Size = New System.Drawing.Size(600, 450)
        '
        '_tabPage15Main
        '
        Me._tabPage15Main.Name = "_tabPage15Main"
        Me._tabPage15Main.Size = New System.Drawing.Size(600, 450)
        Me._tabPanel13.Dock = System.Windows.Forms.DockStyle.Fill
        Me._tabPanel13.Name = "_tabPanel13"
        Me._tabPanel14.Dock = System.Windows.Forms.DockStyle.Fill
        Me._tabPanel14.Name = "_tabPanel14"
        Me._tabPanel15.Dock = System.Windows.Forms.DockStyle.Fill
        Me._tabPanel15.Name = "_tabPanel15"
        Me._tabButton16.Name = "_tabButton16"
        '
        '_tabPage16Main
        '
        Me._tabPage16Main.Name = "_tabPage16Main"
        Me._tabPage16Main.Size = New System.Drawing.Size(600, 450)
        Me._tabPanel16.Dock = System.Windows.Forms.DockStyle.Fill
        Me._tabPanel16.Name = "_tabPanel16"
        Me._spinIntTransparency.Name = "_spinIntTransparency"
        Me._spinIntTransparency.Maximum = 100000
        Me._spinIntTransparency.Minimum = -100000
        Me._spinBgTransparency.Name = "_spinBgTransparency"
        Me._spinBgTransparency.Maximum = 100000
        Me._spinBgTransparency.Minimum = -100000
        Me.spinLegendMarginLeft.Name = "spinLegendMarginLeft"
        Me.spinLegendMarginLeft.Maximum = 100000
        Me.spinLegendMarginLeft.Minimum = -100000
        Me.label167.Name = "label167"
        Me.panel7.Name = "panel7"
        Me.spinExNumGroups.Name = "spinExNumGroups"
        Me.spinExNumGroups.Maximum = 100000
        Me.spinExNumGroups.Minimum = -100000
        Me.headingUnderline50.Name = "headingUnderline50"
        Me.label169.Name = "label169"
        Me.panel8.Name = "panel8"
        Me.headingUnderline51.Name = "headingUnderline51"
        '
        'tabControlNc1
        '
        Me.tabControlNc1.Controls.Add(Me._tabPage12Main)
        Me.tabControlNc1.Controls.Add(Me._tabPage13Main)
        Me.tabControlNc1.Controls.Add(Me._tabPage14Main)
        Me.tabControlNc1.Controls.Add(Me._tabPage15Main)
        Me.tabControlNc1.Controls.Add(Me._tabPage16Main)
        Me.tabControlNc1.Controls.Add(Me.tabPage4)
        Me.tabControlNc1.Controls.Add(Me.tabPage8)
        Me.tabControlNc1.Controls.Add(Me.tabPage5)
        Me.tabControlNc1.Controls.Add(Me.tabPage6)
        Me.tabControlNc1.Controls.Add(Me._tabPage1Main)
        Me.tabControlNc1.Controls.Add(Me._tabPage2Main)
        Me.tabControlNc1.Controls.Add(Me._tabPage4Main)
        Me.tabControlNc1.Controls.Add(Me._tabPage6Main)
        Me.tabControlNc1.Controls.Add(Me._tabPage7Main)
        Me.tabControlNc1.Controls.Add(Me._tabPage8Main)
        Me.tabControlNc1.Controls.Add(Me._tabPage9Main)
        Me.tabControlNc1.Controls.Add(Me._tabPage10Main)
        Me.tabControlNc1.Controls.Add(Me._tabPage11Main)
        Me.tabControlNc1.Controls.Add(Me.TabPage_1)
        Me.tabControlNc1.Controls.Add(Me.TabPage_2)
        Me.tabControlNc1.Controls.Add(Me.TabPage_4)
        Me.tabControlNc1.Controls.Add(Me.TabPage_6)
        Me.tabControlNc1.Controls.Add(Me.TabPage_7)
        Me.tabControlNc1.Controls.Add(Me.TabPage_8)
        Me.tabControlNc1.Controls.Add(Me.TabPage_9)
        Me.tabControlNc1.Controls.Add(Me.TabPage_10)
        Me.tabControlNc1.Controls.Add(Me.TabPage_11)
        Me.tabControlNc1.Controls.Add(Me.TabPage_5)
        Me.tabControlNc1.Controls.Add(Me.TabPage_3)
        Me.tabControlNc1.Controls.Add(Me.TabPage_12)
        Me.tabControlNc1.Controls.Add(Me.TabPage_13)
        Me.tabControlNc1.Controls.Add(Me.TabPage_14)
        Me.tabControlNc1.Controls.Add(Me.TabPage_15)
        Me.tabControlNc1.Controls.Add(Me.TabPage_16)
        Me.tabControlNc1.Controls.Add(Me.TabPage16)
        Me.tabControlNc1.Controls.Add(Me.TabPage1)
        Me.tabControlNc1.Controls.Add(Me.TabPage2)
        Me.tabControlNc1.Controls.Add(Me.TabPage7)
        Me.tabControlNc1.Controls.Add(Me.TabPage3)
        Me.tabControlNc1.Controls.Add(Me.tabPage5Main)
        Me.tabControlNc1.Controls.Add(Me.tabPage3Main)
        Me.tabControlNc1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tabControlNc1.Name = "tabControlNc1"
        '
        'tabPage4
        '
        Me.tabPage4.Name = "tabPage4"
        Me.tabPage4.Size = New System.Drawing.Size(600, 450)
        '
        'tabPage8
        '
        Me.tabPage8.Name = "tabPage8"
        Me.tabPage8.Size = New System.Drawing.Size(600, 450)
        Me.panelNc1.Name = "panelNc1"
        Me.panelNc111.Name = "panelNc111"
        Me.radioButton5.Name = "radioButton5"
        Me.radioButton14.Name = "radioButton14"
        Me.radioButton9.Name = "radioButton9"
        Me.radioButton4.Name = "radioButton4"
        Me.radioButton18.Name = "radioButton18"
        Me.radioButton13.Name = "radioButton13"
        Me.radioButton8.Name = "radioButton8"
        Me.radioButton21.Name = "radioButton21"
        Me.radioButton20.Name = "radioButton20"
        Me.radioButton19.Name = "radioButton19"
        Me.radioButton3.Name = "radioButton3"
        Me.radioButton2.Name = "radioButton2"
        Me.radioButton1.Name = "radioButton1"
        Me.radioButton17.Name = "radioButton17"
        Me.radioButton16.Name = "radioButton16"
        Me.radioButton15.Name = "radioButton15"
        Me.radioButton12.Name = "radioButton12"
        Me.radioButton11.Name = "radioButton11"
        Me.radioButton10.Name = "radioButton10"
        Me.radioButton7.Name = "radioButton7"
        Me.radioButton6.Name = "radioButton6"
        Me.panelNc115.Name = "panelNc115"
        Me.spinGLabelSymbolSizeI.Name = "spinGLabelSymbolSizeI"
        Me.spinGLabelSymbolSizeI.Maximum = 100000
        Me.spinGLabelSymbolSizeI.Minimum = -100000
        Me.btnGLabelFontI.Name = "btnGLabelFontI"
        Me.panelNc120.Name = "panelNc120"
        Me.panelNc127.Name = "panelNc127"
        Me.headingUnderline25.Name = "headingUnderline25"
        Me.panelNc128.Name = "panelNc128"
        Me.textBoxRefLineY2.Name = "textBoxRefLineY2"
        Me.labelNc38.Name = "labelNc38"
        Me.textBoxRefLineX2.Name = "textBoxRefLineX2"
        Me.labelNc43.Name = "labelNc43"
        Me.textBoxRefLineY1.Name = "textBoxRefLineY1"
        Me.labelNc44.Name = "labelNc44"
        Me.textBoxRefLineX1.Name = "textBoxRefLineX1"
        Me.btnRefLine.Name = "btnRefLine"
        Me.btnAddLine.Name = "btnAddLine"
        Me.HeadingUnderline02.Name = "HeadingUnderline02"
        Me.LabelNC01.Name = "LabelNC01"
        Me.LabelNC02.Name = "LabelNC02"
        Me.HeadingUnderline01.Name = "HeadingUnderline01"
        Me.CheckBox01.Name = "CheckBox01"
        Me.Panel01.Name = "Panel01"
        Me.SplitButton01.Name = "SplitButton01"
        Me.SpinBox01.Name = "SpinBox01"
        Me.SpinBox01.Maximum = 100000
        Me.SpinBox01.Minimum = -100000
        Me.LabelNC03.Name = "LabelNC03"
        Me.SplitButton02.Name = "SplitButton02"
        Me.CheckBox02.Name = "CheckBox02"
        Me.Panel02.Name = "Panel02"
        Me.SpinBox02.Name = "SpinBox02"
        Me.SpinBox02.Maximum = 100000
        Me.SpinBox02.Minimum = -100000
        Me.SpinBox03.Name = "SpinBox03"
        Me.SpinBox03.Maximum = 100000
        Me.SpinBox03.Minimum = -100000
        Me.SpinBox04.Name = "SpinBox04"
        Me.SpinBox04.Maximum = 100000
        Me.SpinBox04.Minimum = -100000
        Me.SpinBox05.Name = "SpinBox05"
        Me.SpinBox05.Maximum = 100000
        Me.SpinBox05.Minimum = -100000
        Me.radioButton25.Name = "radioButton25"
        Me.radioButton24.Name = "radioButton24"
        Me.radioButton23.Name = "radioButton23"
        Me.radioButton22.Name = "radioButton22"
        Me.checkLegendSymbolDisplay.Name = "checkLegendSymbolDisplay"
        Me.spinLegendSpacingAfter.Name = "spinLegendSpacingAfter"
        Me.spinLegendSpacingAfter.Maximum = 100000
        Me.spinLegendSpacingAfter.Minimum = -100000
        Me.label216.Name = "label216"
        Me.spinLegendSpacingBefore.Name = "spinLegendSpacingBefore"
        Me.spinLegendSpacingBefore.Maximum = 100000
        Me.spinLegendSpacingBefore.Minimum = -100000
        Me.label217.Name = "label217"
        Me.panelNc134.Name = "panelNc134"
        Me.headingUnderline65.Name = "headingUnderline65"
        Me.label218.Name = "label218"
        Me.spinLegendMarginRight.Name = "spinLegendMarginRight"
        Me.spinLegendMarginRight.Maximum = 100000
        Me.spinLegendMarginRight.Minimum = -100000
        Me.label219.Name = "label219"
        Me.label220.Name = "label220"
        Me.spinLegendMarginTop.Name = "spinLegendMarginTop"
        Me.spinLegendMarginTop.Maximum = 100000
        Me.spinLegendMarginTop.Minimum = -100000
        Me.panelNc136.Name = "panelNc136"
        Me.headingUnderline67.Name = "headingUnderline67"
        Me.spinLegendMarginBottom.Name = "spinLegendMarginBottom"
        Me.spinLegendMarginBottom.Maximum = 100000
        Me.spinLegendMarginBottom.Minimum = -100000
        Me.label229.Name = "label229"
        Me.spinLegMargInBetweenColumns.Name = "spinLegMargInBetweenColumns"
        Me.spinLegMargInBetweenColumns.Maximum = 100000
        Me.spinLegMargInBetweenColumns.Minimum = -100000
        Me.spinLegMargInBottom.Name = "spinLegMargInBottom"
        Me.spinLegMargInBottom.Maximum = 100000
        Me.spinLegMargInBottom.Minimum = -100000
        Me.spinLegMargInTop.Name = "spinLegMargInTop"
        Me.spinLegMargInTop.Maximum = 100000
        Me.spinLegMargInTop.Minimum = -100000
        Me.spinLegMargInRight.Name = "spinLegMargInRight"
        Me.spinLegMargInRight.Maximum = 100000
        Me.spinLegMargInRight.Minimum = -100000
        Me.spinLegMargInLeft.Name = "spinLegMargInLeft"
        Me.spinLegMargInLeft.Maximum = 100000
        Me.spinLegMargInLeft.Minimum = -100000
        Me.dropDownLegendVertSpacingGrp.Name = "dropDownLegendVertSpacingGrp"
        Me.labelNc64.Name = "labelNc64"
        Me.dropDownLegendUseSizeGrp.Name = "dropDownLegendUseSizeGrp"
        Me.labelNc41.Name = "labelNc41"
        Me.dropDownLegendDispSymGrp.Name = "dropDownLegendDispSymGrp"
        Me.labelNc65.Name = "labelNc65"
        Me.checkGLabelCustomSize.Name = "checkGLabelCustomSize"
        Me.panelNc137.Name = "panelNc137"
        Me.checkLegendShowGroups.Name = "checkLegendShowGroups"
        Me.panelNc135.Name = "panelNc135"
        Me.label203.Name = "label203"
        Me.spinLegendMargSymText.Name = "spinLegendMargSymText"
        Me.spinLegendMargSymText.Maximum = 100000
        Me.spinLegendMargSymText.Minimum = -100000
        Me.dropDownNumLegendColumns.Name = "dropDownNumLegendColumns"
        Me.label230.Name = "label230"
        Me.labelNc58.Name = "labelNc58"
        Me.dropDownLegendEntryOrder.Name = "dropDownLegendEntryOrder"
        Me.checkLegendNewColGroup.Name = "checkLegendNewColGroup"
        Me.label231.Name = "label231"
        Me.panelNc139.Name = "panelNc139"
        Me.checkLegendShowTitle2.Name = "checkLegendShowTitle2"
        Me.panelNc101.Name = "panelNc101"
        Me.btnLegend2Shift.Name = "btnLegend2Shift"
        Me.comboLegend2.Name = "comboLegend2"
        Me.btnLegend2Font.Name = "btnLegend2Font"
        Me.checkLegendShowTitle.Name = "checkLegendShowTitle"
        Me.panelNc141.Name = "panelNc141"
        Me.spinGLabVSpace.Name = "spinGLabVSpace"
        Me.spinGLabVSpace.Maximum = 100000
        Me.spinGLabVSpace.Minimum = -100000
        Me.checkLegendVSpaceGroup.Name = "checkLegendVSpaceGroup"
        Me.spinLegendMargBetweenRows.Name = "spinLegendMargBetweenRows"
        Me.spinLegendMargBetweenRows.Maximum = 100000
        Me.spinLegendMargBetweenRows.Minimum = -100000
        Me.label174.Name = "label174"
        Me.btnAddComment.Name = "btnAddComment"
        Me.btnCommentFont.Name = "btnCommentFont"
        Me.textBoxComment.Name = "textBoxComment"
        Me.textBoxCommentLocationH.Name = "textBoxCommentLocationH"
        Me.textBoxCommentLocationV.Name = "textBoxCommentLocationV"
        Me.spinCommentAngle.Name = "spinCommentAngle"
        Me.spinCommentAngle.Maximum = 100000
        Me.spinCommentAngle.Minimum = -100000
        Me.spinCommentShiftV.Name = "spinCommentShiftV"
        Me.spinCommentShiftV.Maximum = 100000
        Me.spinCommentShiftV.Minimum = -100000
        Me.spinCommentShiftH.Name = "spinCommentShiftH"
        Me.spinCommentShiftH.Maximum = 100000
        Me.spinCommentShiftH.Minimum = -100000
        Me.btnAddSymbol.Name = "btnAddSymbol"
        Me.textBoxRefSymbolY.Name = "textBoxRefSymbolY"
        Me.textBoxRefSymbolX.Name = "textBoxRefSymbolX"
        Me.btnRefSym.Name = "btnRefSym"
        Me.textBoxGLabelText.Name = "textBoxGLabelText"
        Me.btnGLabelFont.Name = "btnGLabelFont"
        Me.btnGLabelShiftI.Name = "btnGLabelShiftI"
        Me.btnGLabelShift.Name = "btnGLabelShift"
        Me.checkGLabelCustomLabel.Name = "checkGLabelCustomLabel"
        Me.checkGLabelCustomFont.Name = "checkGLabelCustomFont"
        Me.checkGLabelCustomLayout.Name = "checkGLabelCustomLayout"
        Me.spinGLabelSymbolSize.Name = "spinGLabelSymbolSize"
        Me.spinGLabelSymbolSize.Maximum = 100000
        Me.spinGLabelSymbolSize.Minimum = -100000
        Me.dropDownGLabelColorSource.Name = "dropDownGLabelColorSource"
        Me.menuStrip1.Name = "menuStrip1"
        Me.panelHelp.Name = "panelHelp"
        Me.btnHelp.Name = "btnHelp"
        Me.panelSymbols.Name = "panelSymbols"
        Me.headingUnderline31.Name = "headingUnderline31"
        Me.headingLine9.Name = "headingLine9"
        Me.panelNc113.Name = "panelNc113"
        Me.headingUnderline32.Name = "headingUnderline32"
        Me.panelNc117.Name = "panelNc117"
        Me.labelNc63.Name = "labelNc63"
        Me.dropDownInteriorObjects.Name = "dropDownInteriorObjects"
        Me.headingUnderline40.Name = "headingUnderline40"
        Me.labelNc62.Name = "labelNc62"
        Me.dropDownDataType.Name = "dropDownDataType"
        Me.labelNc68.Name = "labelNc68"
        Me.dropDownGroupDisplay.Name = "dropDownGroupDisplay"
        Me.comboInteriorObjectsRadius.Name = "comboInteriorObjectsRadius"
        Me.labelNc69.Name = "labelNc69"
        Me.panel15.Name = "panel15"
        Me.headingUnderline1.Name = "headingUnderline1"
        Me.labelNc70.Name = "labelNc70"
        Me.dropDownDirection.Name = "dropDownDirection"
        Me.comboReferenceAngle.Name = "comboReferenceAngle"
        Me.labelNc72.Name = "labelNc72"
        Me.comboInteriorObjectsBins.Name = "comboInteriorObjectsBins"
        Me.labelNc71.Name = "labelNc71"
        Me.comboRosePetalWidth.Name = "comboRosePetalWidth"
        Me.labelNc75.Name = "labelNc75"
        Me.comboHistogramBasePercent.Name = "comboHistogramBasePercent"
        Me.labelNc74.Name = "labelNc74"
        Me.comboNumRadialAxes.Name = "comboNumRadialAxes"
        Me.labelNc78.Name = "labelNc78"
        Me.panelNc126.Name = "panelNc126"
        Me.btnInteriorObjectFills.Name = "btnInteriorObjectFills"
        Me.checkShowInteriorObjectBorders.Name = "checkShowInteriorObjectBorders"
        Me.panelNc125.Name = "panelNc125"
        Me.btnInteriorObjectBorders.Name = "btnInteriorObjectBorders"
        Me.checkShowInteriorObjectFills.Name = "checkShowInteriorObjectFills"
        Me.btnRadialAxesLine.Name = "btnRadialAxesLine"
        Me.checkExYIntsOnly.Name = "checkExYIntsOnly"
        Me.spinExNumPoints.Name = "spinExNumPoints"
        Me.spinExNumPoints.Maximum = 100000
        Me.spinExNumPoints.Minimum = -100000
        Me.comboExYMax.Name = "comboExYMax"
        Me.comboExYMin.Name = "comboExYMin"
        Me.btnExNewData.Name = "btnExNewData"
        Me.checkBackgroundFrame.Name = "checkBackgroundFrame"
        Me.btnBackgroundFrame.Name = "btnBackgroundFrame"
        Me.checkBackgroundFill.Name = "checkBackgroundFill"
        Me.checkInteriorFill.Name = "checkInteriorFill"
        Me.panelPicBox.Name = "panelPicBox"
        Me.checkExActualSize.Name = "checkExActualSize"
        Me.btnExDetach.Name = "btnExDetach"
        Me.panelCurvedExHide.Name = "panelCurvedExHide"
        Me.btnExHide.Name = "btnExHide"
        Me.btnDetach.Name = "btnDetach"
        Me.dropDownShowLegend.Name = "dropDownShowLegend"
        Me.richTextBoxNotes.Name = "richTextBoxNotes"
        Me.btnAlternateBinFill2.Name = "btnAlternateBinFill2"
        Me.checkShowAlternateBinFill.Name = "checkShowAlternateBinFill"
        Me.btnAlternateBinFill1.Name = "btnAlternateBinFill1"
        Me.panelNc157.Name = "panelNc157"
        Me.labelNc87.Name = "labelNc87"
        Me.labelNc86.Name = "labelNc86"
        Me.panelNc160.Name = "panelNc160"
        Me.headingUnderline45.Name = "headingUnderline45"
        Me.panelNc124.Name = "panelNc124"
        Me.labelNc81.Name = "labelNc81"
        Me.comboReferenceCircleRadius.Name = "comboReferenceCircleRadius"
        Me.btnReferenceCircle.Name = "btnReferenceCircle"
        Me.checkShowReferenceCircle.Name = "checkShowReferenceCircle"
        Me.checkShowReferenceCircleMinorTickmarks.Name = "checkShowReferenceCircleMinorTickmarks"
        Me.panelNc162.Name = "panelNc162"
        Me.btnReferenceCircleMinorTickmarkFormat.Name = "btnReferenceCircleMinorTickmarkFormat"
        Me.checkShowReferenceCircleMajorTickmarks.Name = "checkShowReferenceCircleMajorTickmarks"
        Me.panelNc121.Name = "panelNc121"
        Me.btnReferenceCircleMajorTickmarkFormat.Name = "btnReferenceCircleMajorTickmarkFormat"
        Me.panelNc163.Name = "panelNc163"
        Me.btnReferenceCircleLabelFont.Name = "btnReferenceCircleLabelFont"
        Me.checkShowReferenceCircleLabels.Name = "checkShowReferenceCircleLabels"
        Me.comboReferenceCircleNumMinorTicks.Name = "comboReferenceCircleNumMinorTicks"
        Me.labelNc95.Name = "labelNc95"
        Me.comboReferenceCircleNumMajorTicks.Name = "comboReferenceCircleNumMajorTicks"
        Me.labelNc94.Name = "labelNc94"
        Me.comboReferenceCircleLabelRadiusAdd.Name = "comboReferenceCircleLabelRadiusAdd"
        Me.labelNc96.Name = "labelNc96"
        Me.dropDownLegendSymbolColorFrom.Name = "dropDownLegendSymbolColorFrom"
        Me.labelNc97.Name = "labelNc97"
        Me.comboBinOffset.Name = "comboBinOffset"
        Me.labelNc98.Name = "labelNc98"
        Me.panelNc165.Name = "panelNc165"
        Me.headingUnderline47.Name = "headingUnderline47"
        Me.panelNc161.Name = "panelNc161"
        Me.btnMagnitudeCircles.Name = "btnMagnitudeCircles"
        Me.checkShowMagnitudeCircles.Name = "checkShowMagnitudeCircles"
        Me.panelNc154.Name = "panelNc154"
        Me.labelNc90.Name = "labelNc90"
        Me.labelNc91.Name = "labelNc91"
        Me.spinMagnitudeLabelShiftVertical.Name = "spinMagnitudeLabelShiftVertical"
        Me.spinMagnitudeLabelShiftVertical.Maximum = 100000
        Me.spinMagnitudeLabelShiftVertical.Minimum = -100000
        Me.spinMagnitudeLabelShiftHorizontal.Name = "spinMagnitudeLabelShiftHorizontal"
        Me.spinMagnitudeLabelShiftHorizontal.Maximum = 100000
        Me.spinMagnitudeLabelShiftHorizontal.Minimum = -100000
        Me.panelNc158.Name = "panelNc158"
        Me.btnMagnitudeLine.Name = "btnMagnitudeLine"
        Me.comboMagnitudeLabelAngle.Name = "comboMagnitudeLabelAngle"
        Me.labelNc89.Name = "labelNc89"
        Me.checkShowMagnitudeLine.Name = "checkShowMagnitudeLine"
        Me.labelNc85.Name = "labelNc85"
        Me.btnMagnitudeLabelFont.Name = "btnMagnitudeLabelFont"
        Me.checkShowMagnitudeLabels.Name = "checkShowMagnitudeLabels"
        Me.comboNumMagnitudeCircles.Name = "comboNumMagnitudeCircles"
        Me.labelNc79.Name = "labelNc79"
        Me.dropDownMagnitudeType.Name = "dropDownMagnitudeType"
        Me.labelNc83.Name = "labelNc83"
        Me.dropDownVLabelColorSource.Name = "dropDownVLabelColorSource"
        Me.btnVLabelShift.Name = "btnVLabelShift"
        Me.btnVLabelFont.Name = "btnVLabelFont"
        Me.btnLegendEntryOrderDown.Name = "btnLegendEntryOrderDown"
        Me.btnLegendEntryOrderUp.Name = "btnLegendEntryOrderUp"
        Me.radioExampleCustom.Name = "radioExampleCustom"
        Me.radioExampleAuto.Name = "radioExampleAuto"
        Me.btnRefCircleLabelFormat.Name = "btnRefCircleLabelFormat"
        Me.btnMagLabelFormat.Name = "btnMagLabelFormat"
        Me.checkCancelInteractive.Name = "checkCancelInteractive"
        Me._btnMeanLines.Name = "_btnMeanLines"
        Me._comboMeanLineRadius.Name = "_comboMeanLineRadius"
        Me._btnMeanSymbols.Name = "_btnMeanSymbols"
        Me._comboMeanSymbolRadius.Name = "_comboMeanSymbolRadius"
        Me._checkShowMeanLines.Name = "_checkShowMeanLines"
        Me._checkShowMeanSymbols.Name = "_checkShowMeanSymbols"
        Me._checkShowSymbols.Name = "_checkShowSymbols"
        Me._comboBinOffsetData.Name = "_comboBinOffsetData"
        Me._comboRawDataWidth.Name = "_comboRawDataWidth"
        Me._comboRawDataRadius.Name = "_comboRawDataRadius"
        Me._btnSymbols.Name = "_btnSymbols"
        Me._comboRawDataBins.Name = "_comboRawDataBins"
        Me._comboInteriorObjectsMax.Name = "_comboInteriorObjectsMax"
        Me._dropDownTLabelShowSymbols.Name = "_dropDownTLabelShowSymbols"
        Me._textBoxLegendSeparator.Name = "_textBoxLegendSeparator"
        Me._dropDownLegendLabelOrder.Name = "_dropDownLegendLabelOrder"
        Me._checkShowByGroups.Name = "_checkShowByGroups"
        Me._listBoxTrendLines.Name = "_listBoxTrendLines"
        Me._btnLegendTitleLayoutTrend.Name = "_btnLegendTitleLayoutTrend"
        Me._btnLegendTitleFontTrend.Name = "_btnLegendTitleFontTrend"
        Me._textBoxLegendTitleTrend.Name = "_textBoxLegendTitleTrend"
        Me._checkLegendTitleTrend.Name = "_checkLegendTitleTrend"
        Me._spinTLabVSpace.Name = "_spinTLabVSpace"
        Me._spinTLabVSpace.Maximum = 100000
        Me._spinTLabVSpace.Minimum = -100000
        Me._checkLegendVSpaceTrend.Name = "_checkLegendVSpaceTrend"
        Me._checkLegendNewColTrend.Name = "_checkLegendNewColTrend"
        Me.spinTLabelLengthI.Name = "spinTLabelLengthI"
        Me.spinTLabelLengthI.Maximum = 100000
        Me.spinTLabelLengthI.Minimum = -100000
        Me.panelNc89.Name = "panelNc89"
        Me.spinTLabelWidthI.Name = "spinTLabelWidthI"
        Me.spinTLabelWidthI.Maximum = 100000
        Me.spinTLabelWidthI.Minimum = -100000
        Me.panelNc88.Name = "panelNc88"
        Me.btnTLabelShiftI.Name = "btnTLabelShiftI"
        Me.panelNc87.Name = "panelNc87"
        Me.btnTLabelFontI.Name = "btnTLabelFontI"
        Me.comboTrendLineLabel.Name = "comboTrendLineLabel"
        Me.label185.Name = "label185"
        Me.checkTLabelCustomLength.Name = "checkTLabelCustomLength"
        Me.checkTLabelCustomWidth.Name = "checkTLabelCustomWidth"
        Me.checkTLabelCustomLayout.Name = "checkTLabelCustomLayout"
        Me.checkTLabelCustomFont.Name = "checkTLabelCustomFont"
        Me.headingUnderline52.Name = "headingUnderline52"
        Me.panel9.Name = "panel9"
        Me.panelNc76.Name = "panelNc76"
        Me.spinTLabelWidth.Name = "spinTLabelWidth"
        Me.spinTLabelWidth.Maximum = 100000
        Me.spinTLabelWidth.Minimum = -100000
        Me.label187.Name = "label187"
        Me.spinTLabelLength.Name = "spinTLabelLength"
        Me.spinTLabelLength.Maximum = 100000
        Me.spinTLabelLength.Minimum = -100000
        Me.label178.Name = "label178"
        Me.labelNc40.Name = "labelNc40"
        Me.dropDownTLabelWidthSource.Name = "dropDownTLabelWidthSource"
        Me.headingUnderline56.Name = "headingUnderline56"
        Me.panel10.Name = "panel10"
        Me.label191.Name = "label191"
        Me.dropDownTLabelColorSource.Name = "dropDownTLabelColorSource"
        Me.btnTLabelShift.Name = "btnTLabelShift"
        Me.btnTLabelFont.Name = "btnTLabelFont"
        Me.headingUnderline57.Name = "headingUnderline57"
        '
        'tabPage5
        '
        Me.tabPage5.Name = "tabPage5"
        Me.tabPage5.Size = New System.Drawing.Size(600, 450)
        '
        'tabPage6
        '
        Me.tabPage6.Name = "tabPage6"
        Me.tabPage6.Size = New System.Drawing.Size(600, 450)
        Me.panelNc82.Name = "panelNc82"
        Me.panelNc98.Name = "panelNc98"
        Me.panelNc99.Name = "panelNc99"
        Me.panelNc130.Name = "panelNc130"
        Me.btnLegendTitleLayoutRefSym.Name = "btnLegendTitleLayoutRefSym"
        Me.btnLegendTitleFontRefSym.Name = "btnLegendTitleFontRefSym"
        Me.textBoxLegendTitleRefSym.Name = "textBoxLegendTitleRefSym"
        Me.checkLegendTitleRefSym.Name = "checkLegendTitleRefSym"
        Me.panelNc144.Name = "panelNc144"
        Me.spinRLabVSpace.Name = "spinRLabVSpace"
        Me.spinRLabVSpace.Maximum = 100000
        Me.spinRLabVSpace.Minimum = -100000
        Me.checkLegendVSpaceRefSym.Name = "checkLegendVSpaceRefSym"
        Me.checkLegendNewColRefSym.Name = "checkLegendNewColRefSym"
        Me.panelNc140.Name = "panelNc140"
        Me.spinSLabelSize.Name = "spinSLabelSize"
        Me.spinSLabelSize.Maximum = 100000
        Me.spinSLabelSize.Minimum = -100000
        Me.label222.Name = "label222"
        Me.checkSLabelCustomSize.Name = "checkSLabelCustomSize"
        Me.textBoxRefSymbolLabel.Name = "textBoxRefSymbolLabel"
        Me.panelNc102.Name = "panelNc102"
        Me.btnSLabelShiftI.Name = "btnSLabelShiftI"
        Me.panelNc119.Name = "panelNc119"
        Me.btnSLabelFontI.Name = "btnSLabelFontI"
        Me.label205.Name = "label205"
        Me.checkSLabCustomLayout.Name = "checkSLabCustomLayout"
        Me.checkSLabCustomFont.Name = "checkSLabCustomFont"
        Me.CheckBoxNC8.Name = "CheckBoxNC8"
        Me.CheckedListBox1.Name = "CheckedListBox1"
        Me.LabelNC1.Name = "LabelNC1"
        Me.HeadingUnderline2.Name = "HeadingUnderline2"
        Me.LabelNC2.Name = "LabelNC2"
        Me.SpinBoxNC1.Name = "SpinBoxNC1"
        Me.SpinBoxNC1.Maximum = 100000
        Me.SpinBoxNC1.Minimum = -100000
        Me.ComboBoxNC1.Name = "ComboBoxNC1"
        Me.LabelNC3.Name = "LabelNC3"
        Me.ComboBoxNC2.Name = "ComboBoxNC2"
        Me.LabelNC4.Name = "LabelNC4"
        Me.PanelNC2.Name = "PanelNC2"
        Me.LabelNC5.Name = "LabelNC5"
        Me.ComboBoxNC3.Name = "ComboBoxNC3"
        Me.ButtonNC1.Name = "ButtonNC1"
        Me.ButtonNC2.Name = "ButtonNC2"
        Me.HeadingUnderline3.Name = "HeadingUnderline3"
        Me.PanelNC3.Name = "PanelNC3"
        Me.PanelNC4.Name = "PanelNC4"
        Me.CheckedListBox2.Name = "CheckedListBox2"
        Me.PanelNC5.Name = "PanelNC5"
        Me.PanelNC6.Name = "PanelNC6"
        Me.ButtonNC3.Name = "ButtonNC3"
        Me.ButtonNC4.Name = "ButtonNC4"
        Me.TextBoxNC1.Name = "TextBoxNC1"
        Me.CheckBoxNC1.Name = "CheckBoxNC1"
        Me.PanelNC7.Name = "PanelNC7"
        Me.SpinBoxNC2.Name = "SpinBoxNC2"
        Me.SpinBoxNC2.Maximum = 100000
        Me.SpinBoxNC2.Minimum = -100000
        Me.CheckBoxNC2.Name = "CheckBoxNC2"
        Me.CheckBoxNC3.Name = "CheckBoxNC3"
        Me.TextBoxNC2.Name = "TextBoxNC2"
        Me.PanelNC8.Name = "PanelNC8"
        Me.SpinBoxNC3.Name = "SpinBoxNC3"
        Me.SpinBoxNC3.Maximum = 100000
        Me.SpinBoxNC3.Minimum = -100000
        Me.PanelNC9.Name = "PanelNC9"
        Me.SpinBoxNC4.Name = "SpinBoxNC4"
        Me.SpinBoxNC4.Maximum = 100000
        Me.SpinBoxNC4.Minimum = -100000
        Me.PanelNC10.Name = "PanelNC10"
        Me.ButtonNC5.Name = "ButtonNC5"
        Me.PanelNC11.Name = "PanelNC11"
        Me.ButtonNC6.Name = "ButtonNC6"
        Me.LabelNC6.Name = "LabelNC6"
        Me.CheckBoxNC4.Name = "CheckBoxNC4"
        Me.CheckBoxNC5.Name = "CheckBoxNC5"
        Me.CheckBoxNC6.Name = "CheckBoxNC6"
        Me.CheckBoxNC7.Name = "CheckBoxNC7"
        Me.HeadingUnderline4.Name = "HeadingUnderline4"
        Me.PanelNC12.Name = "PanelNC12"
        Me.PanelNC13.Name = "PanelNC13"
        Me.SpinBoxNC5.Name = "SpinBoxNC5"
        Me.SpinBoxNC5.Maximum = 100000
        Me.SpinBoxNC5.Minimum = -100000
        Me.LabelNC7.Name = "LabelNC7"
        Me.SpinBoxNC6.Name = "SpinBoxNC6"
        Me.SpinBoxNC6.Maximum = 100000
        Me.SpinBoxNC6.Minimum = -100000
        Me.LabelNC8.Name = "LabelNC8"
        Me.LabelNC9.Name = "LabelNC9"
        Me.ComboBoxNC4.Name = "ComboBoxNC4"
        Me.HeadingUnderline5.Name = "HeadingUnderline5"
        Me._panelButtons.Name = "_panelButtons"
        Me._btnCancel.Name = "_btnCancel"
        Me._btnOk.Name = "_btnOk"
        Me._tabButton7.Name = "_tabButton7"
        Me._tabButton10.Name = "_tabButton10"
        Me._tabButton5.Name = "_tabButton5"
        Me._tabButton4.Name = "_tabButton4"
        Me._tabButton6.Name = "_tabButton6"
        Me._tabButton8.Name = "_tabButton8"
        Me._tabButton9.Name = "_tabButton9"
        Me._tabButton3.Name = "_tabButton3"
        Me._tabButton1.Name = "_tabButton1"
        Me._tabButton2.Name = "_tabButton2"
        '
        '_tabPage1Main
        '
        Me._tabPage1Main.Name = "_tabPage1Main"
        Me._tabPage1Main.Size = New System.Drawing.Size(600, 450)
        Me._tabPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me._tabPanel1.Name = "_tabPanel1"
        '
        '_tabPage2Main
        '
        Me._tabPage2Main.Name = "_tabPage2Main"
        Me._tabPage2Main.Size = New System.Drawing.Size(600, 450)
        Me._tabPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me._tabPanel2.Name = "_tabPanel2"
        '
        '_tabPage4Main
        '
        Me._tabPage4Main.Name = "_tabPage4Main"
        Me._tabPage4Main.Size = New System.Drawing.Size(600, 450)
        Me._tabPanel4.Dock = System.Windows.Forms.DockStyle.Fill
        Me._tabPanel4.Name = "_tabPanel4"
        '
        '_tabPage6Main
        '
        Me._tabPage6Main.Name = "_tabPage6Main"
        Me._tabPage6Main.Size = New System.Drawing.Size(600, 450)
        Me._tabPanel6.Dock = System.Windows.Forms.DockStyle.Fill
        Me._tabPanel6.Name = "_tabPanel6"
        '
        '_tabPage7Main
        '
        Me._tabPage7Main.Name = "_tabPage7Main"
        Me._tabPage7Main.Size = New System.Drawing.Size(600, 450)
        Me._tabPanel7.Dock = System.Windows.Forms.DockStyle.Fill
        Me._tabPanel7.Name = "_tabPanel7"
        '
        '_tabPage8Main
        '
        Me._tabPage8Main.Name = "_tabPage8Main"
        Me._tabPage8Main.Size = New System.Drawing.Size(600, 450)
        Me._tabPanel8.Dock = System.Windows.Forms.DockStyle.Fill
        Me._tabPanel8.Name = "_tabPanel8"
        '
        '_tabPage9Main
        '
        Me._tabPage9Main.Name = "_tabPage9Main"
        Me._tabPage9Main.Size = New System.Drawing.Size(600, 450)
        Me._tabPanel9.Dock = System.Windows.Forms.DockStyle.Fill
        Me._tabPanel9.Name = "_tabPanel9"
        '
        '_tabPage10Main
        '
        Me._tabPage10Main.Name = "_tabPage10Main"
        Me._tabPage10Main.Size = New System.Drawing.Size(600, 450)
        Me._tabPanel10.Dock = System.Windows.Forms.DockStyle.Fill
        Me._tabPanel10.Name = "_tabPanel10"
        '
        '_tabPage11Main
        '
        Me._tabPage11Main.Name = "_tabPage11Main"
        Me._tabPage11Main.Size = New System.Drawing.Size(600, 450)
        Me._tabPanel11.Dock = System.Windows.Forms.DockStyle.Fill
        Me._tabPanel11.Name = "_tabPanel11"
        '
        'PanelFormBack1
        '
        Me.PanelFormBack1.Controls.Add(Me.SplitContainer1)
        Me.PanelFormBack1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelFormBack1.Name = "PanelFormBack1"
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.panelCurvedExHide)
        Me.SplitContainer1.Panel1.Controls.Add(Me.ShapeContainer2)
        Me.SplitContainer1.Panel1.Controls.Add(Me.PicBox)
        Me.SplitContainer1.Panel1.Controls.Add(Me.PanelCurved_ExHide)
        Me.SplitContainer1.Panel1.Controls.Add(Me.CurvedPanel)
        Me.SplitContainer1.Panel1.Controls.Add(Me.PlotPictureBox)
        Me.SplitContainer1.Panel2.Controls.Add(Me.SplitContainer2)
        Me.SplitContainer1.Panel2.Controls.Add(Me.SplitContainer3)
        Me.SplitContainer1.Panel2.Controls.Add(Me.MainSplitContainer)
        Me.SplitContainer1.Panel2.Controls.Add(Me.MainSplitContainer2)
        Me.SplitContainer1.Panel2.Controls.Add(Me.SecondarySplitContainer)
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.Orientation = System.Windows.Forms.Orientation.Horizontal
        Me.SplitContainer1.Name = "SplitContainer1"
        Me.SplitContainer1.Size = New System.Drawing.Size(957, 790)
        Me.SplitContainer1.SplitterDistance = 300
        Me.SplitContainer2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer2.Name = "SplitContainer2"
        Me.SplitContainer2.Size = New System.Drawing.Size(957, 790)
        Me.SplitContainer2.SplitterDistance = 400
        Me.PanelBlueBorder1.Name = "PanelBlueBorder1"
        Me.TabButtonsPanel.Name = "TabButtonsPanel"
        Me.PanelBlueBorder2.Name = "PanelBlueBorder2"
        Me.Panel_Buttons.Name = "Panel_Buttons"
        Me.Btn_Cancel.Name = "Btn_Cancel"
        Me.Btn_OK.Name = "Btn_OK"
        Me.TabButton_7.Name = "TabButton_7"
        Me.TabButton_10.Name = "TabButton_10"
        Me.TabButton_5.Name = "TabButton_5"
        Me.TabButton_4.Name = "TabButton_4"
        Me.TabButton_6.Name = "TabButton_6"
        Me.TabButton_8.Name = "TabButton_8"
        Me.TabButton_9.Name = "TabButton_9"
        Me.TabButton_3.Name = "TabButton_3"
        Me.TabButton_1.Name = "TabButton_1"
        Me.TabButton_2.Name = "TabButton_2"
        Me.TabControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl1.Name = "TabControl1"
        '
        'TabPage_1
        '
        Me.TabPage_1.Name = "TabPage_1"
        Me.TabPage_1.Size = New System.Drawing.Size(600, 450)
        Me.TabPanel_1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabPanel_1.Name = "TabPanel_1"
        '
        'TabPage_2
        '
        Me.TabPage_2.Name = "TabPage_2"
        Me.TabPage_2.Size = New System.Drawing.Size(600, 450)
        Me.TabPanel_2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabPanel_2.Name = "TabPanel_2"
        '
        'TabPage_4
        '
        Me.TabPage_4.Controls.Add(Me._tabPanel4)
        Me.TabPage_4.Controls.Add(Me.TabPanel_4)
        Me.TabPage_4.Name = "TabPage_4"
        Me.TabPage_4.Size = New System.Drawing.Size(600, 450)
        Me.TabPanel_4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabPanel_4.Name = "TabPanel_4"
        '
        'TabPage_6
        '
        Me.TabPage_6.Controls.Add(Me._tabPanel6)
        Me.TabPage_6.Controls.Add(Me.TabPanel_6)
        Me.TabPage_6.Name = "TabPage_6"
        Me.TabPage_6.Size = New System.Drawing.Size(600, 450)
        Me.TabPanel_6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabPanel_6.Name = "TabPanel_6"
        '
        'TabPage_7
        '
        Me.TabPage_7.Name = "TabPage_7"
        Me.TabPage_7.Size = New System.Drawing.Size(600, 450)
        Me.TabPanel_7.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabPanel_7.Name = "TabPanel_7"
        '
        'TabPage_8
        '
        Me.TabPage_8.Controls.Add(Me._tabPanel8)
        Me.TabPage_8.Controls.Add(Me.TabPanel_8)
        Me.TabPage_8.Name = "TabPage_8"
        Me.TabPage_8.Size = New System.Drawing.Size(600, 450)
        Me.TabPanel_8.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabPanel_8.Name = "TabPanel_8"
        '
        'TabPage_9
        '
        Me.TabPage_9.Controls.Add(Me._tabPanel9)
        Me.TabPage_9.Controls.Add(Me.TabPanel_9)
        Me.TabPage_9.Name = "TabPage_9"
        Me.TabPage_9.Size = New System.Drawing.Size(600, 450)
        Me.TabPanel_9.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabPanel_9.Name = "TabPanel_9"
        '
        'TabPage_10
        '
        Me.TabPage_10.Controls.Add(Me._tabPanel10)
        Me.TabPage_10.Controls.Add(Me.TabPanel_10)
        Me.TabPage_10.Name = "TabPage_10"
        Me.TabPage_10.Size = New System.Drawing.Size(600, 450)
        Me.TabPanel_10.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabPanel_10.Name = "TabPanel_10"
        '
        'TabPage_11
        '
        Me.TabPage_11.Controls.Add(Me._tabPanel11)
        Me.TabPage_11.Controls.Add(Me.TabPanel_11)
        Me.TabPage_11.Name = "TabPage_11"
        Me.TabPage_11.Size = New System.Drawing.Size(600, 450)
        Me.TabPanel_11.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabPanel_11.Name = "TabPanel_11"
        Me.Panel4.Name = "Panel4"
        Me.PanelBlueTop1.Name = "PanelBlueTop1"
        Me.Label1.Name = "Label1"
        Me.Label2.Name = "Label2"
        Me.HeadingLine3.Name = "HeadingLine3"
        Me.HeadingUnderline27.Name = "HeadingUnderline27"
        Me.HeadingUnderline28.Name = "HeadingUnderline28"
        Me.Label3.Name = "Label3"
        Me.Label4.Name = "Label4"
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
        Me.Btn_BackgroundFill.Name = "Btn_BackgroundFill"
        '
        'TabPage_5
        '
        Me.TabPage_5.Controls.Add(Me.TabPanel_5)
        Me.TabPage_5.Controls.Add(Me.tabPanel5)
        Me.TabPage_5.Name = "TabPage_5"
        Me.TabPage_5.Size = New System.Drawing.Size(600, 450)
        Me.TabButton_11.Name = "TabButton_11"
        Me.TabPanel_5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabPanel_5.Name = "TabPanel_5"
        '
        'TabPage_3
        '
        Me.TabPage_3.Name = "TabPage_3"
        Me.TabPage_3.Size = New System.Drawing.Size(600, 450)
        Me.TabPanel_3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabPanel_3.Name = "TabPanel_3"
        Me.PanelNC33.Name = "PanelNC33"
        Me.HeadingUnderline35.Name = "HeadingUnderline35"
        Me.PanelNC30.Name = "PanelNC30"
        Me.HeadingUnderline34.Name = "HeadingUnderline34"
        Me.PanelNC21.Name = "PanelNC21"
        Me.HeadingUnderline33.Name = "HeadingUnderline33"
        Me.Btn_TitleBottom2Shift.Name = "Btn_TitleBottom2Shift"
        Me.Btn_TitleTop1Shift.Name = "Btn_TitleTop1Shift"
        Me.Btn_TitleBottom1Shift.Name = "Btn_TitleBottom1Shift"
        Me.Btn_TitleTop2Shift.Name = "Btn_TitleTop2Shift"
        Me.Btn_LegendShift.Name = "Btn_LegendShift"
        Me.Panel1.Name = "Panel1"
        Me.Label150.Name = "Label150"
        Me.Label149.Name = "Label149"
        Me.Label14.Name = "Label14"
        Me.HeadingUnderline11.Name = "HeadingUnderline11"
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
        Me.Spin_BorderTop.Maximum = 100000
        Me.Spin_BorderTop.Minimum = -100000
        Me.Spin_BorderBottom.Name = "Spin_BorderBottom"
        Me.Spin_BorderBottom.Maximum = 100000
        Me.Spin_BorderBottom.Minimum = -100000
        Me.Spin_BorderRight.Name = "Spin_BorderRight"
        Me.Spin_BorderRight.Maximum = 100000
        Me.Spin_BorderRight.Minimum = -100000
        Me.Spin_BorderLeft.Name = "Spin_BorderLeft"
        Me.Spin_BorderLeft.Maximum = 100000
        Me.Spin_BorderLeft.Minimum = -100000
        Me.TabButton_12.Name = "TabButton_12"
        '
        'TabPage_12
        '
        Me.TabPage_12.Controls.Add(Me._tabPanel12)
        Me.TabPage_12.Controls.Add(Me.TabPanel_12)
        Me.TabPage_12.Name = "TabPage_12"
        Me.TabPage_12.Size = New System.Drawing.Size(600, 450)
        Me.TabPanel_12.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabPanel_12.Name = "TabPanel_12"
        Me.PanelBlueBorder3.Name = "PanelBlueBorder3"
        Me.PanelNC37.Name = "PanelNC37"
        Me.PanelNC32.Name = "PanelNC32"
        Me.PanelNC31.Name = "PanelNC31"
        Me.PanelNC28.Name = "PanelNC28"
        Me.PanelNC15.Name = "PanelNC15"
        Me.PanelNC39.Name = "PanelNC39"
        Me.PanelNC38.Name = "PanelNC38"
        Me.PanelNC61.Name = "PanelNC61"
        Me.TabButton_15.Name = "TabButton_15"
        Me.TabButton_14.Name = "TabButton_14"
        Me.TabButton_13.Name = "TabButton_13"
        '
        'TabPage_13
        '
        Me.TabPage_13.Controls.Add(Me._tabPanel13)
        Me.TabPage_13.Controls.Add(Me.TabPanel_13)
        Me.TabPage_13.Name = "TabPage_13"
        Me.TabPage_13.Size = New System.Drawing.Size(600, 450)
        '
        'TabPage_14
        '
        Me.TabPage_14.Controls.Add(Me._tabPanel14)
        Me.TabPage_14.Controls.Add(Me.TabPanel_14)
        Me.TabPage_14.Name = "TabPage_14"
        Me.TabPage_14.Size = New System.Drawing.Size(600, 450)
        '
        'TabPage_15
        '
        Me.TabPage_15.Controls.Add(Me._tabPanel15)
        Me.TabPage_15.Controls.Add(Me.TabPanel_15)
        Me.TabPage_15.Name = "TabPage_15"
        Me.TabPage_15.Size = New System.Drawing.Size(600, 450)
        Me.TabPanel_13.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabPanel_13.Name = "TabPanel_13"
        Me.TabPanel_14.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabPanel_14.Name = "TabPanel_14"
        Me.TabPanel_15.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabPanel_15.Name = "TabPanel_15"
        Me.PanelNC69.Name = "PanelNC69"
        Me.HeadingUnderline26.Name = "HeadingUnderline26"
        Me.PanelNC74.Name = "PanelNC74"
        Me.HeadingUnderline29.Name = "HeadingUnderline29"
        Me.TabButton_16.Name = "TabButton_16"
        '
        'TabPage_16
        '
        Me.TabPage_16.Name = "TabPage_16"
        Me.TabPage_16.Size = New System.Drawing.Size(600, 450)
        Me.TabPanel_16.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabPanel_16.Name = "TabPanel_16"
        Me.HeadingUnderline42.Name = "HeadingUnderline42"
        Me.Spin_IntTransparency.Name = "Spin_IntTransparency"
        Me.Spin_IntTransparency.Maximum = 100000
        Me.Spin_IntTransparency.Minimum = -100000
        Me.Spin_BGTransparency.Name = "Spin_BGTransparency"
        Me.Spin_BGTransparency.Maximum = 100000
        Me.Spin_BGTransparency.Minimum = -100000
        Me.Label20.Name = "Label20"
        Me.HeadingUnderline44.Name = "HeadingUnderline44"
        Me.Label162.Name = "Label162"
        Me.Label163.Name = "Label163"
        Me.HeadingUnderline43.Name = "HeadingUnderline43"
        Me.Check_LegendFrame.Name = "Check_LegendFrame"
        Me.PanelNC107.Name = "PanelNC107"
        Me.Btn_LegendFrame.Name = "Btn_LegendFrame"
        Me.Spin_LegendTransparency.Name = "Spin_LegendTransparency"
        Me.Spin_LegendTransparency.Maximum = 100000
        Me.Spin_LegendTransparency.Minimum = -100000
        Me.Label157.Name = "Label157"
        Me.Btn_LegendFill.Name = "Btn_LegendFill"
        Me.Check_LegendFill.Name = "Check_LegendFill"
        Me.PanelNC109.Name = "PanelNC109"
        Me.Spin_LegendShiftH.Name = "Spin_LegendShiftH"
        Me.Spin_LegendShiftH.Maximum = 100000
        Me.Spin_LegendShiftH.Minimum = -100000
        Me.Spin_LegendShiftV.Name = "Spin_LegendShiftV"
        Me.Spin_LegendShiftV.Maximum = 100000
        Me.Spin_LegendShiftV.Minimum = -100000
        Me.Spin_DataWidth.Name = "Spin_DataWidth"
        Me.Spin_DataWidth.Maximum = 100000
        Me.Spin_DataWidth.Minimum = -100000
        Me.Spin_DataHeight.Name = "Spin_DataHeight"
        Me.Spin_DataHeight.Maximum = 100000
        Me.Spin_DataHeight.Minimum = -100000
        Me.Spin_LegendMarginLeft.Name = "Spin_LegendMarginLeft"
        Me.Spin_LegendMarginLeft.Maximum = 100000
        Me.Spin_LegendMarginLeft.Minimum = -100000
        Me.Spin_ExNumGroups.Name = "Spin_ExNumGroups"
        Me.Spin_ExNumGroups.Maximum = 100000
        Me.Spin_ExNumGroups.Minimum = -100000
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
        Me.Spin_GLabelSymbolSizeI.Maximum = 100000
        Me.Spin_GLabelSymbolSizeI.Minimum = -100000
        Me.Btn_GLabelFontI.Name = "Btn_GLabelFontI"
        Me.TextBox_RefLineY2.Name = "TextBox_RefLineY2"
        Me.TextBox_RefLineX2.Name = "TextBox_RefLineX2"
        Me.TextBox_RefLineY1.Name = "TextBox_RefLineY1"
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
        Me.Spin_CommentAngle.Maximum = 100000
        Me.Spin_CommentAngle.Minimum = -100000
        Me.Label170.Name = "Label170"
        Me.Spin_CommentShiftV.Name = "Spin_CommentShiftV"
        Me.Spin_CommentShiftV.Maximum = 100000
        Me.Spin_CommentShiftV.Minimum = -100000
        Me.Spin_CommentShiftH.Name = "Spin_CommentShiftH"
        Me.Spin_CommentShiftH.Maximum = 100000
        Me.Spin_CommentShiftH.Minimum = -100000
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
        '
        'TabPage16
        '
        Me.TabPage16.Controls.Add(Me._tabPanel16)
        Me.TabPage16.Controls.Add(Me.TabPanel_16)
        Me.TabPage16.Name = "TabPage16"
        Me.TabPage16.Size = New System.Drawing.Size(600, 450)
        Me.Panel2.Name = "Panel2"
        Me.HeadingUnderline38.Name = "HeadingUnderline38"
        Me.Btn_GLabelShift.Name = "Btn_GLabelShift"
        Me.Check_GLabelCustomLabel.Name = "Check_GLabelCustomLabel"
        Me.Check_GLabelCustomFont.Name = "Check_GLabelCustomFont"
        Me.Check_GLabelCustomLayout.Name = "Check_GLabelCustomLayout"
        Me.Panel5.Name = "Panel5"
        Me.Label179.Name = "Label179"
        Me.Label180.Name = "Label180"
        Me.Spin_GLabelSymbolSize.Name = "Spin_GLabelSymbolSize"
        Me.Spin_GLabelSymbolSize.Maximum = 100000
        Me.Spin_GLabelSymbolSize.Minimum = -100000
        Me.HeadingUnderline39.Name = "HeadingUnderline39"
        Me.Label173.Name = "Label173"
        Me.DropDown_GLabelColorSource.Name = "DropDown_GLabelColorSource"
        Me.PanelNC86.Name = "PanelNC86"
        Me.PanelNC85.Name = "PanelNC85"
        Me.PanelNC84.Name = "PanelNC84"
        Me.PanelNC92.Name = "PanelNC92"
        Me.Radio_25.Name = "Radio_25"
        Me.Radio_24.Name = "Radio_24"
        Me.Radio_23.Name = "Radio_23"
        Me.Radio_22.Name = "Radio_22"
        Me.Check_LegendSymbolDisplay.Name = "Check_LegendSymbolDisplay"
        Me.Spin_LegendSpacingAfter.Name = "Spin_LegendSpacingAfter"
        Me.Spin_LegendSpacingAfter.Maximum = 100000
        Me.Spin_LegendSpacingAfter.Minimum = -100000
        Me.Spin_LegendSpacingBefore.Name = "Spin_LegendSpacingBefore"
        Me.Spin_LegendSpacingBefore.Maximum = 100000
        Me.Spin_LegendSpacingBefore.Minimum = -100000
        Me.Spin_LegendMarginRight.Name = "Spin_LegendMarginRight"
        Me.Spin_LegendMarginRight.Maximum = 100000
        Me.Spin_LegendMarginRight.Minimum = -100000
        Me.Spin_LegendMarginTop.Name = "Spin_LegendMarginTop"
        Me.Spin_LegendMarginTop.Maximum = 100000
        Me.Spin_LegendMarginTop.Minimum = -100000
        Me.Spin_LegendMarginBottom.Name = "Spin_LegendMarginBottom"
        Me.Spin_LegendMarginBottom.Maximum = 100000
        Me.Spin_LegendMarginBottom.Minimum = -100000
        Me.Spin_LegMargInBetweenColumns.Name = "Spin_LegMargInBetweenColumns"
        Me.Spin_LegMargInBetweenColumns.Maximum = 100000
        Me.Spin_LegMargInBetweenColumns.Minimum = -100000
        Me.Spin_LegMargInBottom.Name = "Spin_LegMargInBottom"
        Me.Spin_LegMargInBottom.Maximum = 100000
        Me.Spin_LegMargInBottom.Minimum = -100000
        Me.Spin_LegMargInTop.Name = "Spin_LegMargInTop"
        Me.Spin_LegMargInTop.Maximum = 100000
        Me.Spin_LegMargInTop.Minimum = -100000
        Me.Spin_LegMargInRight.Name = "Spin_LegMargInRight"
        Me.Spin_LegMargInRight.Maximum = 100000
        Me.Spin_LegMargInRight.Minimum = -100000
        Me.Spin_LegMargInLeft.Name = "Spin_LegMargInLeft"
        Me.Spin_LegMargInLeft.Maximum = 100000
        Me.Spin_LegMargInLeft.Minimum = -100000
        Me.DropDown_LegendVertSpacingGrp.Name = "DropDown_LegendVertSpacingGrp"
        Me.DropDown_LegendUseSizeGrp.Name = "DropDown_LegendUseSizeGrp"
        Me.DropDown_LegendDispSymGrp.Name = "DropDown_LegendDispSymGrp"
        Me.Check_GLabelCustomSize.Name = "Check_GLabelCustomSize"
        Me.Check_LegendShowGroups.Name = "Check_LegendShowGroups"
        Me.Spin_LegendMargSymText.Name = "Spin_LegendMargSymText"
        Me.Spin_LegendMargSymText.Maximum = 100000
        Me.Spin_LegendMargSymText.Minimum = -100000
        Me.DropDown_NumLegendColumns.Name = "DropDown_NumLegendColumns"
        Me.DropDown_LegendEntryOrder.Name = "DropDown_LegendEntryOrder"
        Me.Check_LegendNewColGroup.Name = "Check_LegendNewColGroup"
        Me.Check_LegendShowTitle2.Name = "Check_LegendShowTitle2"
        Me.Btn_Legend2Shift.Name = "Btn_Legend2Shift"
        Me.Combo_Legend2.Name = "Combo_Legend2"
        Me.Btn_Legend2Font.Name = "Btn_Legend2Font"
        Me.Check_LegendShowTitle.Name = "Check_LegendShowTitle"
        Me.Spin_GLabVSpace.Name = "Spin_GLabVSpace"
        Me.Spin_GLabVSpace.Maximum = 100000
        Me.Spin_GLabVSpace.Minimum = -100000
        Me.Check_LegendVSpaceGroup.Name = "Check_LegendVSpaceGroup"
        Me.Spin_LegendMargBetweenRows.Name = "Spin_LegendMargBetweenRows"
        Me.Spin_LegendMargBetweenRows.Maximum = 100000
        Me.Spin_LegendMargBetweenRows.Minimum = -100000
        Me.ListBox_GroupLegend.Name = "ListBox_GroupLegend"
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
        Me.PanelNC22.Name = "PanelNC22"
        Me.LabelNC12.Name = "LabelNC12"
        Me.LabelNC26.Name = "LabelNC26"
        Me.LabelNC42.Name = "LabelNC42"
        Me.LabelNC45.Name = "LabelNC45"
        Me.LabelNC56.Name = "LabelNC56"
        Me.TabControlNC2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControlNC2.Name = "TabControlNC2"
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me._tabPanel1)
        Me.TabPage1.Controls.Add(Me.TabPanel_1)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Size = New System.Drawing.Size(600, 450)
        Me.PanelNC45.Name = "PanelNC45"
        Me.HeadingUnderline21.Name = "HeadingUnderline21"
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me._tabPanel2)
        Me.TabPage2.Controls.Add(Me.TabPanel_2)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Size = New System.Drawing.Size(600, 450)
        Me.Label22.Name = "Label22"
        Me.Label43.Name = "Label43"
        Me.Label42.Name = "Label42"
        Me.Label24.Name = "Label24"
        Me.Label23.Name = "Label23"
        '
        'TabPage7
        '
        Me.TabPage7.Controls.Add(Me._tabPanel7)
        Me.TabPage7.Controls.Add(Me.TabPanel_7)
        Me.TabPage7.Name = "TabPage7"
        Me.TabPage7.Size = New System.Drawing.Size(600, 450)
        Me.Btn_LegendOrderDown.Name = "Btn_LegendOrderDown"
        Me.Btn_LegendOrderUp.Name = "Btn_LegendOrderUp"
        Me.Label107.Name = "Label107"
        Me.Btn_DeleteLine.Name = "Btn_DeleteLine"
        Me.Btn_DeleteSymbol.Name = "Btn_DeleteSymbol"
        Me.Btn_DeleteComment.Name = "Btn_DeleteComment"
        Me.PanelNC66.Name = "PanelNC66"
        Me.Btn_PaintDown.Name = "Btn_PaintDown"
        Me.Btn_PaintUp.Name = "Btn_PaintUp"
        Me.ListBox_DrawOrder.Name = "ListBox_DrawOrder"
        Me.Label111.Name = "Label111"
        Me.HeadingLine4.Name = "HeadingLine4"
        '
        'ShapeContainer2
        '
        Me.ShapeContainer2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ShapeContainer2.Name = "ShapeContainer2"
        Me.rectangleShape1.Parent = Me.ShapeContainer2
        Me.OutlineShape.Parent = Me.ShapeContainer2
        Me.ShapeContainer2.Size = New System.Drawing.Size(600, 300)
        Me.Btn_PaintLast.Name = "Btn_PaintLast"
        Me.Btn_PaintFirst.Name = "Btn_PaintFirst"
        Me.Label108.Name = "Label108"
        Me.LabelNC23.Name = "LabelNC23"
        Me.LabelNC22.Name = "LabelNC22"
        Me.LabelNC24.Name = "LabelNC24"
        Me.LabelNC27.Name = "LabelNC27"
        Me.LabelNC25.Name = "LabelNC25"
        Me.HeadingUnderline6.Name = "HeadingUnderline6"
        Me.HeadingLine2.Name = "HeadingLine2"
        Me.Check_ExYIntsOnly.Name = "Check_ExYIntsOnly"
        Me.LabelNC32.Name = "LabelNC32"
        Me.Spin_ExNumPoints.Name = "Spin_ExNumPoints"
        Me.Spin_ExNumPoints.Maximum = 100000
        Me.Spin_ExNumPoints.Minimum = -100000
        Me.LabelNC52.Name = "LabelNC52"
        Me.Combo_ExYMax.Name = "Combo_ExYMax"
        Me.LabelNC60.Name = "LabelNC60"
        Me.Combo_ExYMin.Name = "Combo_ExYMin"
        Me.PanelNC24.Name = "PanelNC24"
        Me.HeadingUnderline9.Name = "HeadingUnderline9"
        Me.Btn_ExNewData.Name = "Btn_ExNewData"
        Me.PanelNC67.Name = "PanelNC67"
        Me.HeadingUnderline10.Name = "HeadingUnderline10"
        Me.Check_BackgroundFrame.Name = "Check_BackgroundFrame"
        Me.PanelNC68.Name = "PanelNC68"
        Me.Btn_BackgroundFrame.Name = "Btn_BackgroundFrame"
        Me.PanelNC70.Name = "PanelNC70"
        Me.HeadingUnderline30.Name = "HeadingUnderline30"
        Me.Check_BackgroundFill.Name = "Check_BackgroundFill"
        Me.PanelNC80.Name = "PanelNC80"
        Me.LabelNC33.Name = "LabelNC33"
        Me.Check_InteriorFill.Name = "Check_InteriorFill"
        Me.PanelNC71.Name = "PanelNC71"
        Me.SplitContainer3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer3.Name = "SplitContainer3"
        Me.SplitContainer3.Size = New System.Drawing.Size(957, 790)
        Me.SplitContainer3.SplitterDistance = 400
        Me.PanelBlueBorder4.Name = "PanelBlueBorder4"
        Me.PanelNC104.Name = "PanelNC104"
        Me.PicBox.Name = "PicBox"
        Me.Panel_PicBox.Name = "Panel_PicBox"
        Me.Check_ExActualSize.Name = "Check_ExActualSize"
        Me.Btn_ExDetach.Name = "Btn_ExDetach"
        Me.PanelCurved_ExHide.Name = "PanelCurved_ExHide"
        Me.Btn_ExHide.Name = "Btn_ExHide"
        Me.PanelNC108.Name = "PanelNC108"
        Me.PanelBlueBorder6.Name = "PanelBlueBorder6"
        Me.PanelNC105.Name = "PanelNC105"
        Me.Btn_Detach.Name = "Btn_Detach"
        Me.LabelNC61.Name = "LabelNC61"
        Me.DropDown_ShowLegend.Name = "DropDown_ShowLegend"
        Me.PanelNC110.Name = "PanelNC110"
        Me.PanelNC112.Name = "PanelNC112"
        Me.Panel_Help.Name = "Panel_Help"
        Me.Btn_Help.Name = "Btn_Help"
        Me.Panel_Symbols.Name = "Panel_Symbols"
        Me.DropDown_InteriorObjects.Name = "DropDown_InteriorObjects"
        Me.DropDown_DataType.Name = "DropDown_DataType"
        Me.DropDown_GroupDisplay.Name = "DropDown_GroupDisplay"
        Me.Combo_InteriorObjectsRadius.Name = "Combo_InteriorObjectsRadius"
        Me.DropDown_Direction.Name = "DropDown_Direction"
        Me.Combo_ReferenceAngle.Name = "Combo_ReferenceAngle"
        Me.Combo_InteriorObjectsBins.Name = "Combo_InteriorObjectsBins"
        Me.Combo_RosePetalWidth.Name = "Combo_RosePetalWidth"
        Me.Combo_HistogramBasePercent.Name = "Combo_HistogramBasePercent"
        Me.Combo_NumRadialAxes.Name = "Combo_NumRadialAxes"
        Me.Btn_InteriorObjectFills.Name = "Btn_InteriorObjectFills"
        Me.Check_ShowInteriorObjectBorders.Name = "Check_ShowInteriorObjectBorders"
        Me.Btn_InteriorObjectBorders.Name = "Btn_InteriorObjectBorders"
        Me.Check_ShowInteriorObjectFills.Name = "Check_ShowInteriorObjectFills"
        Me.Btn_RadialAxesLine.Name = "Btn_RadialAxesLine"
        Me.Btn_AlternateBinFill2.Name = "Btn_AlternateBinFill2"
        Me.Check_ShowAlternateBinFill.Name = "Check_ShowAlternateBinFill"
        Me.Btn_AlternateBinFill1.Name = "Btn_AlternateBinFill1"
        Me.Combo_ReferenceCircleRadius.Name = "Combo_ReferenceCircleRadius"
        Me.Btn_ReferenceCircle.Name = "Btn_ReferenceCircle"
        Me.Check_ShowReferenceCircle.Name = "Check_ShowReferenceCircle"
        Me.Check_ShowReferenceCircleMinorTickmarks.Name = "Check_ShowReferenceCircleMinorTickmarks"
        Me.Btn_ReferenceCircleMinorTickmarkFormat.Name = "Btn_ReferenceCircleMinorTickmarkFormat"
        Me.Check_ShowReferenceCircleMajorTickmarks.Name = "Check_ShowReferenceCircleMajorTickmarks"
        Me.Btn_ReferenceCircleMajorTickmarkFormat.Name = "Btn_ReferenceCircleMajorTickmarkFormat"
        Me.Btn_ReferenceCircleLabelFont.Name = "Btn_ReferenceCircleLabelFont"
        Me.Check_ShowReferenceCircleLabels.Name = "Check_ShowReferenceCircleLabels"
        Me.Combo_ReferenceCircleNumMinorTicks.Name = "Combo_ReferenceCircleNumMinorTicks"
        Me.Combo_ReferenceCircleNumMajorTicks.Name = "Combo_ReferenceCircleNumMajorTicks"
        Me.Combo_ReferenceCircleLabelRadiusAdd.Name = "Combo_ReferenceCircleLabelRadiusAdd"
        Me.DropDown_LegendSymbolColorFrom.Name = "DropDown_LegendSymbolColorFrom"
        Me.Combo_BinOffset.Name = "Combo_BinOffset"
        Me.Btn_MagnitudeCircles.Name = "Btn_MagnitudeCircles"
        Me.Check_ShowMagnitudeCircles.Name = "Check_ShowMagnitudeCircles"
        Me.Spin_MagnitudeLabelShiftVertical.Name = "Spin_MagnitudeLabelShiftVertical"
        Me.Spin_MagnitudeLabelShiftVertical.Maximum = 100000
        Me.Spin_MagnitudeLabelShiftVertical.Minimum = -100000
        Me.Spin_MagnitudeLabelShiftHorizontal.Name = "Spin_MagnitudeLabelShiftHorizontal"
        Me.Spin_MagnitudeLabelShiftHorizontal.Maximum = 100000
        Me.Spin_MagnitudeLabelShiftHorizontal.Minimum = -100000
        Me.Btn_MagnitudeLine.Name = "Btn_MagnitudeLine"
        Me.Combo_MagnitudeLabelAngle.Name = "Combo_MagnitudeLabelAngle"
        Me.Check_ShowMagnitudeLine.Name = "Check_ShowMagnitudeLine"
        Me.Btn_MagnitudeLabelFont.Name = "Btn_MagnitudeLabelFont"
        Me.Check_ShowMagnitudeLabels.Name = "Check_ShowMagnitudeLabels"
        Me.Combo_NumMagnitudeCircles.Name = "Combo_NumMagnitudeCircles"
        Me.DropDown_MagnitudeType.Name = "DropDown_MagnitudeType"
        Me.PanelNC123.Name = "PanelNC123"
        Me.Btn_MeanLines.Name = "Btn_MeanLines"
        Me.LabelNC77.Name = "LabelNC77"
        Me.Combo_MeanLineRadius.Name = "Combo_MeanLineRadius"
        Me.PanelNC122.Name = "PanelNC122"
        Me.Btn_MeanSymbols.Name = "Btn_MeanSymbols"
        Me.LabelNC76.Name = "LabelNC76"
        Me.Combo_MeanSymbolRadius.Name = "Combo_MeanSymbolRadius"
        Me.Check_ShowMeanLines.Name = "Check_ShowMeanLines"
        Me.Check_ShowMeanSymbols.Name = "Check_ShowMeanSymbols"
        Me.PanelNC164.Name = "PanelNC164"
        Me.HeadingUnderline41.Name = "HeadingUnderline41"
        Me.Check_ShowSymbols.Name = "Check_ShowSymbols"
        Me.PanelNC116.Name = "PanelNC116"
        Me.Combo_BinOffsetData.Name = "Combo_BinOffsetData"
        Me.LabelNC99.Name = "LabelNC99"
        Me.LabelNC82.Name = "LabelNC82"
        Me.Combo_RawDataWidth.Name = "Combo_RawDataWidth"
        Me.LabelNC80.Name = "LabelNC80"
        Me.Combo_RawDataRadius.Name = "Combo_RawDataRadius"
        Me.Btn_Symbols.Name = "Btn_Symbols"
        Me.LabelNC73.Name = "LabelNC73"
        Me.Combo_RawDataBins.Name = "Combo_RawDataBins"
        Me.LabelNC100.Name = "LabelNC100"
        Me.LabelNC84.Name = "LabelNC84"
        Me.Combo_InteriorObjectsMax.Name = "Combo_InteriorObjectsMax"
        Me.PanelNC153.Name = "PanelNC153"
        Me.HeadingUnderline48.Name = "HeadingUnderline48"
        Me.LabelNC92.Name = "LabelNC92"
        Me.TabControl2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl2.Name = "TabControl2"
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.TabPanel_3)
        Me.TabPage3.Controls.Add(Me.tabPanel3)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Size = New System.Drawing.Size(600, 450)
        Me.PanelNC97.Name = "PanelNC97"
        Me.PanelNC100.Name = "PanelNC100"
        Me.DropDown_TLabelShowSymbols.Name = "DropDown_TLabelShowSymbols"
        Me.Label225.Name = "Label225"
        Me.TextBox_LegendSeparator.Name = "TextBox_LegendSeparator"
        Me.Label223.Name = "Label223"
        Me.DropDown_LegendLabelOrder.Name = "DropDown_LegendLabelOrder"
        Me.Label204.Name = "Label204"
        Me.Check_ShowByGroups.Name = "Check_ShowByGroups"
        Me.ListBox_TrendLines.Name = "ListBox_TrendLines"
        Me.PanelNC91.Name = "PanelNC91"
        Me.PanelNC114.Name = "PanelNC114"
        Me.Btn_LegendTitleLayoutTrend.Name = "Btn_LegendTitleLayoutTrend"
        Me.Btn_LegendTitleFontTrend.Name = "Btn_LegendTitleFontTrend"
        Me.TextBox_LegendTitleTrend.Name = "TextBox_LegendTitleTrend"
        Me.Check_LegendTitleTrend.Name = "Check_LegendTitleTrend"
        Me.PanelNC142.Name = "PanelNC142"
        Me.Spin_TLabVSpace.Name = "Spin_TLabVSpace"
        Me.Spin_TLabVSpace.Maximum = 100000
        Me.Spin_TLabVSpace.Minimum = -100000
        Me.Check_LegendVSpaceTrend.Name = "Check_LegendVSpaceTrend"
        Me.Check_LegendNewColTrend.Name = "Check_LegendNewColTrend"
        Me.PanelNC90.Name = "PanelNC90"
        Me.Spin_TLabelLengthI.Name = "Spin_TLabelLengthI"
        Me.Spin_TLabelLengthI.Maximum = 100000
        Me.Spin_TLabelLengthI.Minimum = -100000
        Me.Spin_TLabelWidthI.Name = "Spin_TLabelWidthI"
        Me.Spin_TLabelWidthI.Maximum = 100000
        Me.Spin_TLabelWidthI.Minimum = -100000
        Me.Btn_TLabelShiftI.Name = "Btn_TLabelShiftI"
        Me.Btn_TLabelFontI.Name = "Btn_TLabelFontI"
        Me.Combo_TrendLineLabel.Name = "Combo_TrendLineLabel"
        Me.Check_TLabelCustomLength.Name = "Check_TLabelCustomLength"
        Me.Check_TLabelCustomWidth.Name = "Check_TLabelCustomWidth"
        Me.Check_TLabelCustomLayout.Name = "Check_TLabelCustomLayout"
        Me.Check_TLabelCustomFont.Name = "Check_TLabelCustomFont"
        Me.Spin_TLabelWidth.Name = "Spin_TLabelWidth"
        Me.Spin_TLabelWidth.Maximum = 100000
        Me.Spin_TLabelWidth.Minimum = -100000
        Me.Spin_TLabelLength.Name = "Spin_TLabelLength"
        Me.Spin_TLabelLength.Maximum = 100000
        Me.Spin_TLabelLength.Minimum = -100000
        Me.DropDown_TLabelWidthSource.Name = "DropDown_TLabelWidthSource"
        Me.DropDown_TLabelColorSource.Name = "DropDown_TLabelColorSource"
        Me.Btn_TLabelShift.Name = "Btn_TLabelShift"
        Me.Btn_TLabelFont.Name = "Btn_TLabelFont"
        Me.Btn_LegendTitleLayoutRefSym.Name = "Btn_LegendTitleLayoutRefSym"
        Me.Btn_LegendTitleFontRefSym.Name = "Btn_LegendTitleFontRefSym"
        Me.TextBox_LegendTitleRefSym.Name = "TextBox_LegendTitleRefSym"
        Me.Check_LegendTitleRefSym.Name = "Check_LegendTitleRefSym"
        Me.Spin_RLabVSpace.Name = "Spin_RLabVSpace"
        Me.Spin_RLabVSpace.Maximum = 100000
        Me.Spin_RLabVSpace.Minimum = -100000
        Me.Check_LegendVSpaceRefSym.Name = "Check_LegendVSpaceRefSym"
        Me.Check_LegendNewColRefSym.Name = "Check_LegendNewColRefSym"
        Me.Spin_SLabelSymbolSizeI.Name = "Spin_SLabelSymbolSizeI"
        Me.Spin_SLabelSymbolSizeI.Maximum = 100000
        Me.Spin_SLabelSymbolSizeI.Minimum = -100000
        Me.Check_SLabelCustomSize.Name = "Check_SLabelCustomSize"
        Me.TextBox_RefSymbolLabel.Name = "TextBox_RefSymbolLabel"
        Me.Btn_SLabelShiftI.Name = "Btn_SLabelShiftI"
        Me.Btn_SLabelFontI.Name = "Btn_SLabelFontI"
        Me.Check_SLabCustomLayout.Name = "Check_SLabCustomLayout"
        Me.Check_SLabCustomFont.Name = "Check_SLabCustomFont"
        Me.ListBox_LegendExtraSymbols.Name = "ListBox_LegendExtraSymbols"
        Me.HeadingUnderline62.Name = "HeadingUnderline62"
        Me.Panel14.Name = "Panel14"
        Me.Label215.Name = "Label215"
        Me.HeadingUnderline61.Name = "HeadingUnderline61"
        Me.Label221.Name = "Label221"
        Me.Spin_SLabelSymbolSize.Name = "Spin_SLabelSymbolSize"
        Me.Spin_SLabelSymbolSize.Maximum = 100000
        Me.Spin_SLabelSymbolSize.Minimum = -100000
        Me.DropDown_LegendUseSizeRefSym.Name = "DropDown_LegendUseSizeRefSym"
        Me.LabelNC67.Name = "LabelNC67"
        Me.DropDown_LegendDispSymRefSym.Name = "DropDown_LegendDispSymRefSym"
        Me.LabelNC66.Name = "LabelNC66"
        Me.Panel16.Name = "Panel16"
        Me.Label208.Name = "Label208"
        Me.DropDown_SLabelColorSource.Name = "DropDown_SLabelColorSource"
        Me.Btn_SLabelShift.Name = "Btn_SLabelShift"
        Me.Btn_SLabelFont.Name = "Btn_SLabelFont"
        Me.HeadingUnderline63.Name = "HeadingUnderline63"
        Me.PanelNC78.Name = "PanelNC78"
        Me.PanelNC79.Name = "PanelNC79"
        Me.ListBox_LegendExtraLines.Name = "ListBox_LegendExtraLines"
        Me.PanelNC81.Name = "PanelNC81"
        Me.PanelNC118.Name = "PanelNC118"
        Me.Btn_LegendTitleLayoutValue.Name = "Btn_LegendTitleLayoutValue"
        Me.Btn_LegendTitleFontValue.Name = "Btn_LegendTitleFontValue"
        Me.TextBox_LegendTitleValue.Name = "TextBox_LegendTitleValue"
        Me.Check_LegendTitleValue.Name = "Check_LegendTitleValue"
        Me.PanelNC143.Name = "PanelNC143"
        Me.Spin_VLabVSpace.Name = "Spin_VLabVSpace"
        Me.Spin_VLabVSpace.Maximum = 100000
        Me.Spin_VLabVSpace.Minimum = -100000
        Me.Check_LegendVSpaceValue.Name = "Check_LegendVSpaceValue"
        Me.Check_LegendNewColValue.Name = "Check_LegendNewColValue"
        Me.TextBox_ValueLineLabel.Name = "TextBox_ValueLineLabel"
        Me.PanelNC83.Name = "PanelNC83"
        Me.Spin_VLabelLengthI.Name = "Spin_VLabelLengthI"
        Me.Spin_VLabelLengthI.Maximum = 100000
        Me.Spin_VLabelLengthI.Minimum = -100000
        Me.PanelNC93.Name = "PanelNC93"
        Me.Spin_VLabelWidthI.Name = "Spin_VLabelWidthI"
        Me.Spin_VLabelWidthI.Maximum = 100000
        Me.Spin_VLabelWidthI.Minimum = -100000
        Me.PanelNC94.Name = "PanelNC94"
        Me.Btn_VLabelShiftI.Name = "Btn_VLabelShiftI"
        Me.PanelNC95.Name = "PanelNC95"
        Me.Btn_VLabelFontI.Name = "Btn_VLabelFontI"
        Me.Label186.Name = "Label186"
        Me.Check_VLabCustomLength.Name = "Check_VLabCustomLength"
        Me.Check_VLabCustomWidth.Name = "Check_VLabCustomWidth"
        Me.Check_VLabCustomLayout.Name = "Check_VLabCustomLayout"
        Me.Check_VLabCustomFont.Name = "Check_VLabCustomFont"
        Me.HeadingUnderline58.Name = "HeadingUnderline58"
        Me.Panel11.Name = "Panel11"
        Me.PanelNC96.Name = "PanelNC96"
        Me.Spin_VLabelWidth.Name = "Spin_VLabelWidth"
        Me.Spin_VLabelWidth.Maximum = 100000
        Me.Spin_VLabelWidth.Minimum = -100000
        Me.Label192.Name = "Label192"
        Me.Spin_VLabelLength.Name = "Spin_VLabelLength"
        Me.Spin_VLabelLength.Maximum = 100000
        Me.Spin_VLabelLength.Minimum = -100000
        Me.Label193.Name = "Label193"
        Me.LabelNC54.Name = "LabelNC54"
        Me.DropDown_VLabelWidthSource.Name = "DropDown_VLabelWidthSource"
        Me.HeadingUnderline59.Name = "HeadingUnderline59"
        Me.Panel13.Name = "Panel13"
        Me.Label202.Name = "Label202"
        Me.DropDown_VLabelColorSource.Name = "DropDown_VLabelColorSource"
        Me.Btn_VLabelShift.Name = "Btn_VLabelShift"
        Me.Btn_VLabelFont.Name = "Btn_VLabelFont"
        Me.HeadingUnderline60.Name = "HeadingUnderline60"
        Me.PanelNC133.Name = "PanelNC133"
        Me.Btn_LegendEntryOrderDown.Name = "Btn_LegendEntryOrderDown"
        Me.Btn_LegendEntryOrderUp.Name = "Btn_LegendEntryOrderUp"
        Me.Label177.Name = "Label177"
        Me.HeadingUnderline64.Name = "HeadingUnderline64"
        Me.Radio_ExampleCustom.Name = "Radio_ExampleCustom"
        Me.Radio_ExampleAuto.Name = "Radio_ExampleAuto"
        Me.Btn_RefCircleLabelFormat.Name = "Btn_RefCircleLabelFormat"
        Me.Btn_MagLabelFormat.Name = "Btn_MagLabelFormat"
        Me.HeadingLine6.Name = "HeadingLine6"
        Me.HeadingLine5.Name = "HeadingLine5"
        Me.HeadingLine1.Name = "HeadingLine1"
        Me.HeadingLine7.Name = "HeadingLine7"
        Me.Check_CancelInteractive.Name = "Check_CancelInteractive"
        Me.listBoxGroupLegend.Name = "listBoxGroupLegend"
        Me.listBoxExtraLines.Name = "listBoxExtraLines"
        Me.listBoxExtraSymbols.Name = "listBoxExtraSymbols"
        Me.listBoxComment.Name = "listBoxComment"
        Me.textBoxLegendTitleGroup.Name = "textBoxLegendTitleGroup"
        Me.checkLegendTitleGroup.Name = "checkLegendTitleGroup"
        Me.btnLegendTitleLayoutGroup.Name = "btnLegendTitleLayoutGroup"
        Me.btnLegendTitleFontGroup.Name = "btnLegendTitleFontGroup"
        Me.btnLegendOrderDown.Name = "btnLegendOrderDown"
        Me.btnLegendOrderUp.Name = "btnLegendOrderUp"
        Me.btnDeleteLine.Name = "btnDeleteLine"
        Me.btnDeleteSymbol.Name = "btnDeleteSymbol"
        Me.btnDeleteComment.Name = "btnDeleteComment"
        Me.btnPaintDown.Name = "btnPaintDown"
        Me.btnPaintUp.Name = "btnPaintUp"
        Me.listBoxDrawOrder.Name = "listBoxDrawOrder"
        Me.btnPaintLast.Name = "btnPaintLast"
        Me.btnPaintFirst.Name = "btnPaintFirst"
        Me.comboLegend.Name = "comboLegend"
        Me.btnLegendFont.Name = "btnLegendFont"
        Me.btnTitleTop1Font.Name = "btnTitleTop1Font"
        Me.checkLegend.Name = "checkLegend"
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
        '
        'tabPage5Main
        '
        Me.tabPage5Main.Name = "tabPage5Main"
        Me.tabPage5Main.Size = New System.Drawing.Size(600, 450)
        Me.tabButton11.Name = "tabButton11"
        Me.tabPanel5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tabPanel5.Name = "tabPanel5"
        '
        'tabPage3Main
        '
        Me.tabPage3Main.Name = "tabPage3Main"
        Me.tabPage3Main.Size = New System.Drawing.Size(600, 450)
        Me.tabPanel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tabPanel3.Name = "tabPanel3"
        Me.btnTitleBottom2Shift.Name = "btnTitleBottom2Shift"
        Me.btnTitleTop1Shift.Name = "btnTitleTop1Shift"
        Me.btnTitleBottom1Shift.Name = "btnTitleBottom1Shift"
        Me.btnTitleTop2Shift.Name = "btnTitleTop2Shift"
        Me.btnLegendShift.Name = "btnLegendShift"
        Me.btnTitleRight2Shift.Name = "btnTitleRight2Shift"
        Me.comboTitleRight2.Name = "comboTitleRight2"
        Me.btnTitleRight2Font.Name = "btnTitleRight2Font"
        Me.btnTitleRight1Shift.Name = "btnTitleRight1Shift"
        Me.comboTitleRight1.Name = "comboTitleRight1"
        Me.btnTitleRight1Font.Name = "btnTitleRight1Font"
        Me.AngleComboBox.Name = "AngleComboBox"
        Me.ApplyButton.Name = "ApplyButton"
        Me.AxesCheckBox.Name = "AxesCheckBox"
        Me.BackButton.Name = "BackButton"
        Me.BottomBlueBorderPanel.Name = "BottomBlueBorderPanel"
        Me.Button02.Name = "Button02"
        Me.Button03.Name = "Button03"
        Me.Button04.Name = "Button04"
        Me.Button05.Name = "Button05"
        Me.Button06.Name = "Button06"
        Me.Button07.Name = "Button07"
        Me.Button11.Name = "Button11"
        Me.Button12.Name = "Button12"
        Me.Button16.Name = "Button16"
        Me.Button19.Name = "Button19"
        Me.Button2.Name = "Button2"
        Me.Button21.Name = "Button21"
        Me.Button22.Name = "Button22"
        Me.Button3.Name = "Button3"
        Me.Button32.Name = "Button32"
        Me.Button4.Name = "Button4"
        Me.Button42.Name = "Button42"
        Me.Button49.Name = "Button49"
        Me.Button5.Name = "Button5"
        Me.Button52.Name = "Button52"
        Me.Button6.Name = "Button6"
        Me.Button7.Name = "Button7"
        Me.Button8.Name = "Button8"
        Me.Button9.Name = "Button9"
        Me.Button92.Name = "Button92"
        Me.Button93.Name = "Button93"
        Me.Button96.Name = "Button96"
        Me.Button97.Name = "Button97"
        Me.ButtonOrange2.Name = "ButtonOrange2"
        Me.ButtonPanel.Name = "ButtonPanel"
        Me.ButtonSlot024.Name = "ButtonSlot024"
        Me.ButtonSlot025.Name = "ButtonSlot025"
        Me.ButtonSlot026.Name = "ButtonSlot026"
        Me.ButtonSlot027.Name = "ButtonSlot027"
        Me.ButtonSlot032.Name = "ButtonSlot032"
        Me.ButtonSlot033.Name = "ButtonSlot033"
        Me.ButtonSlot034.Name = "ButtonSlot034"
        Me.ButtonSlot035.Name = "ButtonSlot035"
        Me.ButtonSlot05.Name = "ButtonSlot05"
        Me.ButtonSlot050.Name = "ButtonSlot050"
        Me.ButtonSlot051.Name = "ButtonSlot051"
        Me.ButtonSlot07.Name = "ButtonSlot07"
        Me.ButtonSlot078.Name = "ButtonSlot078"
        Me.ButtonSlot079.Name = "ButtonSlot079"
        Me.ButtonSlot080.Name = "ButtonSlot080"
        Me.ButtonSlot081.Name = "ButtonSlot081"
        Me.ButtonSlot082.Name = "ButtonSlot082"
        Me.ButtonSlot083.Name = "ButtonSlot083"
        Me.ButtonSlot084.Name = "ButtonSlot084"
        Me.ButtonSlot085.Name = "ButtonSlot085"
        Me.ButtonSlot086.Name = "ButtonSlot086"
        Me.ButtonSlot087.Name = "ButtonSlot087"
        Me.ButtonSlot098.Name = "ButtonSlot098"
        Me.ButtonSlot099.Name = "ButtonSlot099"
        Me.ButtonSlot102.Name = "ButtonSlot102"
        Me.ButtonSlot103.Name = "ButtonSlot103"
        Me.ButtonSlot104.Name = "ButtonSlot104"
        Me.ButtonSlot105.Name = "ButtonSlot105"
        Me.ButtonSlot108.Name = "ButtonSlot108"
        Me.ButtonSlot27.Name = "ButtonSlot27"
        Me.ButtonSlot28.Name = "ButtonSlot28"
        Me.ButtonSlot36.Name = "ButtonSlot36"
        Me.ButtonSlot37.Name = "ButtonSlot37"
        Me.ButtonSlot50.Name = "ButtonSlot50"
        Me.ButtonSlot52.Name = "ButtonSlot52"
        Me.CancelButtonOrange.Name = "CancelButtonOrange"
        Me.ChartPanel2.Name = "ChartPanel2"
        Me.ChartPanel3.Name = "ChartPanel3"
        Me.CheckBox03.Name = "CheckBox03"
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox104.Name = "CheckBox104"
        Me.CheckBox105.Name = "CheckBox105"
        Me.CheckBox12.Name = "CheckBox12"
        Me.CheckBox13.Name = "CheckBox13"
        Me.CheckBox14.Name = "CheckBox14"
        Me.CheckBox17.Name = "CheckBox17"
        Me.CheckBox22.Name = "CheckBox22"
        Me.CheckBox23.Name = "CheckBox23"
        Me.CheckBox37.Name = "CheckBox37"
        Me.CheckBox47.Name = "CheckBox47"
        Me.CheckBox50.Name = "CheckBox50"
        Me.CheckBox6.Name = "CheckBox6"
        Me.CheckBox62.Name = "CheckBox62"
        Me.CheckBox63.Name = "CheckBox63"
        Me.CheckBox66.Name = "CheckBox66"
        Me.CheckBox67.Name = "CheckBox67"
        Me.CheckBox7.Name = "CheckBox7"
        Me.CheckBox82.Name = "CheckBox82"
        Me.CheckBox83.Name = "CheckBox83"
        Me.CheckBox88.Name = "CheckBox88"
        Me.CheckBox89.Name = "CheckBox89"
        Me.CheckBox98.Name = "CheckBox98"
        Me.CheckBox99.Name = "CheckBox99"
        Me.CheckBoxSlot028.Name = "CheckBoxSlot028"
        Me.CheckBoxSlot029.Name = "CheckBoxSlot029"
        Me.CheckBoxSlot030.Name = "CheckBoxSlot030"
        Me.CheckBoxSlot031.Name = "CheckBoxSlot031"
        Me.CheckBoxSlot038.Name = "CheckBoxSlot038"
        Me.CheckBoxSlot039.Name = "CheckBoxSlot039"
        Me.CheckBoxSlot044.Name = "CheckBoxSlot044"
        Me.CheckBoxSlot045.Name = "CheckBoxSlot045"
        Me.CheckBoxSlot046.Name = "CheckBoxSlot046"
        Me.CheckBoxSlot047.Name = "CheckBoxSlot047"
        Me.CheckBoxSlot10.Name = "CheckBoxSlot10"
        Me.CheckBoxSlot11.Name = "CheckBoxSlot11"
        Me.CheckBoxSlot12.Name = "CheckBoxSlot12"
        Me.CheckBoxSlot13.Name = "CheckBoxSlot13"
        Me.CheckBoxSlot39.Name = "CheckBoxSlot39"
        Me.CheckBoxSlot42.Name = "CheckBoxSlot42"
        Me.CheckBoxSlot43.Name = "CheckBoxSlot43"
        Me.CheckBoxSlot47.Name = "CheckBoxSlot47"
        Me.CheckBoxSlot54.Name = "CheckBoxSlot54"
        Me.CheckBoxSlot55.Name = "CheckBoxSlot55"
        Me.CheckedList1.Name = "CheckedList1"
        Me.CheckedList2.Name = "CheckedList2"
        Me.CheckedList3.Name = "CheckedList3"
        Me.CheckedList4.Name = "CheckedList4"
        Me.CloseButton.Name = "CloseButton"
        Me.CloseButton2.Name = "CloseButton2"
        Me.CloseButton3.Name = "CloseButton3"
        Me.ColorComboBox.Name = "ColorComboBox"
        Me.ComboBox01.Name = "ComboBox01"
        Me.ComboBox1.Name = "ComboBox1"
        Me.ComboBox11.Name = "ComboBox11"
        Me.ComboBox2.Name = "ComboBox2"
        Me.ComboBox23.Name = "ComboBox23"
        Me.ComboBox25.Name = "ComboBox25"
        Me.ComboBox27.Name = "ComboBox27"
        Me.ComboBox29.Name = "ComboBox29"
        Me.ComboBox3.Name = "ComboBox3"
        Me.ComboBox31.Name = "ComboBox31"
        Me.ComboBox4.Name = "ComboBox4"
        Me.ComboBox45.Name = "ComboBox45"
        Me.ComboBox5.Name = "ComboBox5"
        Me.ComboBox50.Name = "ComboBox50"
        Me.ComboBox51.Name = "ComboBox51"
        Me.ComboBox512.Name = "ComboBox512"
        Me.ComboBox53.Name = "ComboBox53"
        Me.ComboBox54.Name = "ComboBox54"
        Me.ComboBox55.Name = "ComboBox55"
        Me.ComboBox58.Name = "ComboBox58"
        Me.ComboBox59.Name = "ComboBox59"
        Me.ComboBox6.Name = "ComboBox6"
        Me.ComboBox7.Name = "ComboBox7"
        Me.ComboBox74.Name = "ComboBox74"
        Me.ComboBox75.Name = "ComboBox75"
        Me.ComboBox8.Name = "ComboBox8"
        Me.ComboBox80.Name = "ComboBox80"
        Me.ComboBox81.Name = "ComboBox81"
        Me.ComboBox9.Name = "ComboBox9"
        Me.ComboBox94.Name = "ComboBox94"
        Me.ComboBox95.Name = "ComboBox95"
        Me.ComboBoxSlot022.Name = "ComboBoxSlot022"
        Me.ComboBoxSlot023.Name = "ComboBoxSlot023"
        Me.ComboBoxSlot036.Name = "ComboBoxSlot036"
        Me.ComboBoxSlot037.Name = "ComboBoxSlot037"
        Me.ComboBoxSlot040.Name = "ComboBoxSlot040"
        Me.ComboBoxSlot041.Name = "ComboBoxSlot041"
        Me.ComboBoxSlot042.Name = "ComboBoxSlot042"
        Me.ComboBoxSlot043.Name = "ComboBoxSlot043"
        Me.ComboBoxSlot048.Name = "ComboBoxSlot048"
        Me.ComboBoxSlot049.Name = "ComboBoxSlot049"
        Me.ComboBoxSlot08.Name = "ComboBoxSlot08"
        Me.ComboBoxSlot100.Name = "ComboBoxSlot100"
        Me.ComboBoxSlot101.Name = "ComboBoxSlot101"
        Me.ComboBoxSlot106.Name = "ComboBoxSlot106"
        Me.ComboBoxSlot107.Name = "ComboBoxSlot107"
        Me.ComboBoxSlot22.Name = "ComboBoxSlot22"
        Me.ComboBoxSlot26.Name = "ComboBoxSlot26"
        Me.CurvedPanel.Name = "CurvedPanel"
        Me.EighteenthRadioButton.Name = "EighteenthRadioButton"
        Me.EighthPanel.Name = "EighthPanel"
        Me.EighthRadioButton.Name = "EighthRadioButton"
        Me.EleventhRadioButton.Name = "EleventhRadioButton"
        Me.ExportButton.Name = "ExportButton"
        Me.ExportSplitButton.Name = "ExportSplitButton"
        Me.ExportSplitButton2.Name = "ExportSplitButton2"
        Me.ExtraSymbolSplitButton.Name = "ExtraSymbolSplitButton"
        Me.FifteenthRadioButton.Name = "FifteenthRadioButton"
        Me.FifthRadioButton.Name = "FifthRadioButton"
        Me.FirstButton.Name = "FirstButton"
        Me.FirstRadioButton.Name = "FirstRadioButton"
        Me.FirstSpinBox.Name = "FirstSpinBox"
        Me.FirstSpinBox.Maximum = 100000
        Me.FirstSpinBox.Minimum = -100000
        Me.FirstTextBox.Name = "FirstTextBox"
        Me.FontComboBox.Name = "FontComboBox"
        Me.FooterPanel.Name = "FooterPanel"
        Me.FooterPanel2.Name = "FooterPanel2"
        Me.FourteenthRadioButton.Name = "FourteenthRadioButton"
        Me.FourthRadioButton.Name = "FourthRadioButton"
        Me.FourthTextBox.Name = "FourthTextBox"
        Me.GridCheckBox.Name = "GridCheckBox"
        Me.InnerPanel.Name = "InnerPanel"
        Me.LabelsCheckBox.Name = "LabelsCheckBox"
        Me.LegendPanel.Name = "LegendPanel"
        Me.LegendPanel2.Name = "LegendPanel2"
        Me.ListBox1.Name = "ListBox1"
        Me.LogRadio.Name = "LogRadio"
        Me.MainCheckBox.Name = "MainCheckBox"
        Me.MainSplitContainer.Dock = System.Windows.Forms.DockStyle.Fill
        Me.MainSplitContainer.Name = "MainSplitContainer"
        Me.MainSplitContainer.Size = New System.Drawing.Size(957, 790)
        Me.MainSplitContainer.SplitterDistance = 400
        Me.MainSplitContainer2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.MainSplitContainer2.Name = "MainSplitContainer2"
        Me.MainSplitContainer2.Size = New System.Drawing.Size(957, 790)
        Me.MainSplitContainer2.SplitterDistance = 400
        Me.MainTabControl.Dock = System.Windows.Forms.DockStyle.Fill
        Me.MainTabControl.Name = "MainTabControl"
        Me.NcPanel.Name = "NcPanel"
        Me.NextButton.Name = "NextButton"
        Me.NineteenthRadioButton.Name = "NineteenthRadioButton"
        Me.NinthRadioButton.Name = "NinthRadioButton"
        Me.NoteComboBox.Name = "NoteComboBox"
        Me.NumGroupsBox.Name = "NumGroupsBox"
        Me.NumGroupsBox.Maximum = 100000
        Me.NumGroupsBox.Minimum = -100000
        Me.OkButton.Name = "OkButton"
        Me.OkButton2.Name = "OkButton2"
        Me.OptionsPanel.Name = "OptionsPanel"
        Me.OptionsPanel2.Name = "OptionsPanel2"
        Me.Panel03.Name = "Panel03"
        Me.Panel06.Name = "Panel06"
        Me.Panel07.Name = "Panel07"
        Me.Panel08.Name = "Panel08"
        Me.Panel09.Name = "Panel09"
        Me.Panel100.Name = "Panel100"
        Me.Panel101.Name = "Panel101"
        Me.Panel122.Name = "Panel122"
        Me.Panel18.Name = "Panel18"
        Me.Panel20.Name = "Panel20"
        Me.Panel22.Name = "Panel22"
        Me.Panel38.Name = "Panel38"
        Me.Panel42.Name = "Panel42"
        Me.Panel43.Name = "Panel43"
        Me.Panel64.Name = "Panel64"
        Me.Panel65.Name = "Panel65"
        Me.Panel68.Name = "Panel68"
        Me.Panel69.Name = "Panel69"
        Me.Panel72.Name = "Panel72"
        Me.Panel86.Name = "Panel86"
        Me.Panel87.Name = "Panel87"
        Me.Panel90.Name = "Panel90"
        Me.Panel91.Name = "Panel91"
        Me.Panel92.Name = "Panel92"
        Me.PanelSlot02.Name = "PanelSlot02"
        Me.PanelSlot04.Name = "PanelSlot04"
        Me.PanelSlot06.Name = "PanelSlot06"
        Me.PanelSlot16.Name = "PanelSlot16"
        Me.PanelSlot34.Name = "PanelSlot34"
        Me.PanelSlot35.Name = "PanelSlot35"
        Me.PanelSlot40.Name = "PanelSlot40"
        Me.PanelSlot44.Name = "PanelSlot44"
        Me.PanelSlot49.Name = "PanelSlot49"
        Me.PanelSlot51.Name = "PanelSlot51"
        Me.PlotButton.Name = "PlotButton"
        Me.PlotPictureBox.Name = "PlotPictureBox"
        Me.PlotTypeCombo.Name = "PlotTypeCombo"
        Me.PrintButton.Name = "PrintButton"
        Me.PrintButton2.Name = "PrintButton2"
        Me.RadioButton01.Name = "RadioButton01"
        Me.RadioButton02.Name = "RadioButton02"
        Me.RadioButton04.Name = "RadioButton04"
        Me.RadioButton06.Name = "RadioButton06"
        Me.RingComboBox.Name = "RingComboBox"
        Me.RunButton.Name = "RunButton"
        Me.SaveButton.Name = "SaveButton"
        Me.ScaleComboBox.Name = "ScaleComboBox"
        Me.ScaleComboBox2.Name = "ScaleComboBox2"
        Me.SecondaryActionButton.Name = "SecondaryActionButton"
        '
        'SecondarySplitContainer
        '
        Me.SecondarySplitContainer.Panel2.Controls.Add(Me.tabControlNc1)
        Me.SecondarySplitContainer.Panel2.Controls.Add(Me.TabControl1)
        Me.SecondarySplitContainer.Panel2.Controls.Add(Me.TabControlNC2)
        Me.SecondarySplitContainer.Panel2.Controls.Add(Me.TabControl2)
        Me.SecondarySplitContainer.Panel2.Controls.Add(Me.MainTabControl)
        Me.SecondarySplitContainer.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SecondarySplitContainer.Name = "SecondarySplitContainer"
        Me.SecondarySplitContainer.Size = New System.Drawing.Size(957, 790)
        Me.SecondarySplitContainer.SplitterDistance = 400
        Me.SecondButton.Name = "SecondButton"
        Me.SecondRadioButton.Name = "SecondRadioButton"
        Me.SecondSpinBox.Name = "SecondSpinBox"
        Me.SecondSpinBox.Maximum = 100000
        Me.SecondSpinBox.Minimum = -100000
        Me.SecondTextBox.Name = "SecondTextBox"
        Me.SectorComboBox.Name = "SectorComboBox"
        Me.SeriesComboBox.Name = "SeriesComboBox"
        Me.SeriesComboBox2.Name = "SeriesComboBox2"
        Me.SeriesSelector.Name = "SeriesSelector"
        Me.SeventeenthRadioButton.Name = "SeventeenthRadioButton"
        Me.SeventhRadioButton.Name = "SeventhRadioButton"
        Me.ShowGridCheckBox.Name = "ShowGridCheckBox"
        Me.ShowLegendCheckBox.Name = "ShowLegendCheckBox"
        Me.ShowValuesCheckBox.Name = "ShowValuesCheckBox"
        Me.SixteenthRadioButton.Name = "SixteenthRadioButton"
        Me.SixthRadioButton.Name = "SixthRadioButton"
        Me.SpinBox.Name = "SpinBox"
        Me.SpinBox.Maximum = 100000
        Me.SpinBox.Minimum = -100000
        Me.SpinBox1.Name = "SpinBox1"
        Me.SpinBox1.Maximum = 100000
        Me.SpinBox1.Minimum = -100000
        Me.SpinBox10.Name = "SpinBox10"
        Me.SpinBox10.Maximum = 100000
        Me.SpinBox10.Minimum = -100000
        Me.SpinBox102.Name = "SpinBox102"
        Me.SpinBox102.Maximum = 100000
        Me.SpinBox102.Minimum = -100000
        Me.SpinBox103.Name = "SpinBox103"
        Me.SpinBox103.Maximum = 100000
        Me.SpinBox103.Minimum = -100000
        Me.SpinBox106.Name = "SpinBox106"
        Me.SpinBox106.Maximum = 100000
        Me.SpinBox106.Minimum = -100000
        Me.SpinBox107.Name = "SpinBox107"
        Me.SpinBox107.Maximum = 100000
        Me.SpinBox107.Minimum = -100000
        Me.SpinBox11.Name = "SpinBox11"
        Me.SpinBox11.Maximum = 100000
        Me.SpinBox11.Minimum = -100000
        Me.SpinBox14.Name = "SpinBox14"
        Me.SpinBox14.Maximum = 100000
        Me.SpinBox14.Minimum = -100000
        Me.SpinBox15.Name = "SpinBox15"
        Me.SpinBox15.Maximum = 100000
        Me.SpinBox15.Minimum = -100000
        Me.SpinBox2.Name = "SpinBox2"
        Me.SpinBox2.Maximum = 100000
        Me.SpinBox2.Minimum = -100000
        Me.SpinBox24.Name = "SpinBox24"
        Me.SpinBox24.Maximum = 100000
        Me.SpinBox24.Minimum = -100000
        Me.SpinBox25.Name = "SpinBox25"
        Me.SpinBox25.Maximum = 100000
        Me.SpinBox25.Minimum = -100000
        Me.SpinBox30.Name = "SpinBox30"
        Me.SpinBox30.Maximum = 100000
        Me.SpinBox30.Minimum = -100000
        Me.SpinBox31.Name = "SpinBox31"
        Me.SpinBox31.Maximum = 100000
        Me.SpinBox31.Minimum = -100000
        Me.SpinBox36.Name = "SpinBox36"
        Me.SpinBox36.Maximum = 100000
        Me.SpinBox36.Minimum = -100000
        Me.SpinBox37.Name = "SpinBox37"
        Me.SpinBox37.Maximum = 100000
        Me.SpinBox37.Minimum = -100000
        Me.SpinBox40.Name = "SpinBox40"
        Me.SpinBox40.Maximum = 100000
        Me.SpinBox40.Minimum = -100000
        Me.SpinBox41.Name = "SpinBox41"
        Me.SpinBox41.Maximum = 100000
        Me.SpinBox41.Minimum = -100000
        Me.SpinBox412.Name = "SpinBox412"
        Me.SpinBox412.Maximum = 100000
        Me.SpinBox412.Minimum = -100000
        Me.SpinBox42.Name = "SpinBox42"
        Me.SpinBox42.Maximum = 100000
        Me.SpinBox42.Minimum = -100000
        Me.SpinBox422.Name = "SpinBox422"
        Me.SpinBox422.Maximum = 100000
        Me.SpinBox422.Minimum = -100000
        Me.SpinBox43.Name = "SpinBox43"
        Me.SpinBox43.Maximum = 100000
        Me.SpinBox43.Minimum = -100000
        Me.SpinBox44.Name = "SpinBox44"
        Me.SpinBox44.Maximum = 100000
        Me.SpinBox44.Minimum = -100000
        Me.SpinBox45.Name = "SpinBox45"
        Me.SpinBox45.Maximum = 100000
        Me.SpinBox45.Minimum = -100000
        Me.SpinBox46.Name = "SpinBox46"
        Me.SpinBox46.Maximum = 100000
        Me.SpinBox46.Minimum = -100000
        Me.SpinBox47.Name = "SpinBox47"
        Me.SpinBox47.Maximum = 100000
        Me.SpinBox47.Minimum = -100000
        Me.SpinBox48.Name = "SpinBox48"
        Me.SpinBox48.Maximum = 100000
        Me.SpinBox48.Minimum = -100000
        Me.SpinBox49.Name = "SpinBox49"
        Me.SpinBox49.Maximum = 100000
        Me.SpinBox49.Minimum = -100000
        Me.SpinBox72.Name = "SpinBox72"
        Me.SpinBox72.Maximum = 100000
        Me.SpinBox72.Minimum = -100000
        Me.SpinBox73.Name = "SpinBox73"
        Me.SpinBox73.Maximum = 100000
        Me.SpinBox73.Minimum = -100000
        Me.SpinBoxSlot01.Name = "SpinBoxSlot01"
        Me.SpinBoxSlot01.Maximum = 100000
        Me.SpinBoxSlot01.Minimum = -100000
        Me.SpinBoxSlot03.Name = "SpinBoxSlot03"
        Me.SpinBoxSlot03.Maximum = 100000
        Me.SpinBoxSlot03.Minimum = -100000
        Me.SpinBoxSlot17.Name = "SpinBoxSlot17"
        Me.SpinBoxSlot17.Maximum = 100000
        Me.SpinBoxSlot17.Minimum = -100000
        Me.SpinBoxSlot19.Name = "SpinBoxSlot19"
        Me.SpinBoxSlot19.Maximum = 100000
        Me.SpinBoxSlot19.Minimum = -100000
        Me.SpinBoxSlot41.Name = "SpinBoxSlot41"
        Me.SpinBoxSlot41.Maximum = 100000
        Me.SpinBoxSlot41.Minimum = -100000
        Me.SpinBoxSlot45.Name = "SpinBoxSlot45"
        Me.SpinBoxSlot45.Maximum = 100000
        Me.SpinBoxSlot45.Minimum = -100000
        Me.SplitButton.Name = "SplitButton"
        Me.SplitButton0.Name = "SplitButton0"
        Me.SplitButton1.Name = "SplitButton1"
        Me.SplitButton12.Name = "SplitButton12"
        Me.SplitButton3.Name = "SplitButton3"
        Me.SplitButton36.Name = "SplitButton36"
        Me.SplitButton44.Name = "SplitButton44"
        Me.SplitButtonSlot052.Name = "SplitButtonSlot052"
        Me.SplitButtonSlot053.Name = "SplitButtonSlot053"
        Me.SplitButtonSlot054.Name = "SplitButtonSlot054"
        Me.SplitButtonSlot055.Name = "SplitButtonSlot055"
        Me.TenthRadioButton.Name = "TenthRadioButton"
        Me.TextBox01.Name = "TextBox01"
        Me.TextBox02.Name = "TextBox02"
        Me.TextBox03.Name = "TextBox03"
        Me.TextBox04.Name = "TextBox04"
        Me.TextBox05.Name = "TextBox05"
        Me.TextBox06.Name = "TextBox06"
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox12.Name = "TextBox12"
        Me.TextBox2.Name = "TextBox2"
        Me.TextBoxSlot38.Name = "TextBoxSlot38"
        Me.TextBoxSlot48.Name = "TextBoxSlot48"
        Me.ThirdRadioButton.Name = "ThirdRadioButton"
        Me.ThirdSpinBox.Name = "ThirdSpinBox"
        Me.ThirdSpinBox.Maximum = 100000
        Me.ThirdSpinBox.Minimum = -100000
        Me.ThirdTextBox.Name = "ThirdTextBox"
        Me.ThirteenthRadioButton.Name = "ThirteenthRadioButton"
        Me.TitleLine2.Name = "TitleLine2"
        Me.ToolPanel.Name = "ToolPanel"
        Me.TwelfthRadioButton.Name = "TwelfthRadioButton"
        Me.TwentiethRadioButton.Name = "TwentiethRadioButton"
        Me.TwentyFirstRadioButton.Name = "TwentyFirstRadioButton"
        Me.UnitComboBox.Name = "UnitComboBox"
        Me.UnitComboBox2.Name = "UnitComboBox2"
        Me.ValueComboBox.Name = "ValueComboBox"
        Me.XAxisLine.Name = "XAxisLine"
        '
        'RosePlotFrm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(957, 790)
        Me.Controls.Add(Me.PanelFormBack1)
        Me.Name = "RosePlotFrm"
        Me.SecondarySplitContainer.Panel1.ResumeLayout(False)
        Me.SecondarySplitContainer.Panel2.ResumeLayout(False)
        CType(Me.SecondarySplitContainer, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SecondarySplitContainer.ResumeLayout(False)
        Me.TabPage3.ResumeLayout(False)
        Me.TabPage7.ResumeLayout(False)
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage16.ResumeLayout(False)
        Me.TabPage_15.ResumeLayout(False)
        Me.TabPage_14.ResumeLayout(False)
        Me.TabPage_13.ResumeLayout(False)
        Me.TabPage_12.ResumeLayout(False)
        Me.TabPage_5.ResumeLayout(False)
        Me.TabPage_11.ResumeLayout(False)
        Me.TabPage_10.ResumeLayout(False)
        Me.TabPage_9.ResumeLayout(False)
        Me.TabPage_8.ResumeLayout(False)
        Me.TabPage_6.ResumeLayout(False)
        Me.TabPage_4.ResumeLayout(False)
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.ResumeLayout(False)
        Me.PanelFormBack1.ResumeLayout(False)
        Me.tabControlNc1.ResumeLayout(False)
        Me._tabPanel12.ResumeLayout(False)
        Me.menuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Menu_File, Me.AboutMenuItem})
        Me.Menu_File.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Menu_File_New, Me.Menu_File_Load, Me.Menu_File_Save, Me.Menu_File_OK, Me.Menu_File_Cancel})
        Me.AboutMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Menu_Help_Plot, Me.Menu_Help_CommonComponents})
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TMS6_1, Me.TMS6_2, Me.TMS6_3, Me.TMS6_4, Me.TMS6_5, Me.TMS6_6, Me.TMS6_7, Me.TMS6_8, Me.TMS6_9, Me.TMS6_10, Me.TMS6_11})
        Me.ContextMenuStrip2.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TSM2_1, Me.TSM2_2, Me.TSM2_3, Me.TSM2_4, Me.TSM2_5, Me.TSM2_6, Me.TSM2_7, Me.TSM2_8, Me.TSM2_9, Me.TSM2_10, Me.TSM2_11})
        Me.ResumeLayout(False)

    End Sub
End Class
End Namespace
