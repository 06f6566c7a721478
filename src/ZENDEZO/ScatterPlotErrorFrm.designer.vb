Namespace ZENDEZO
Partial Class ScatterPlotErrorFrm
    Inherits System.Windows.Forms.Form

    Friend WithEvents PanelFormBack1 As RenlevoControls.PanelFormBack
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents SplitContainer2 As System.Windows.Forms.SplitContainer
    Friend WithEvents PanelBlueBorder1 As RenlevoControls.PanelBlueBorder
    Friend WithEvents TabButtonsPanel As RenlevoControls.PanelNC
    Friend WithEvents PanelBlueBorder2 As RenlevoControls.PanelBlueBorder
    Friend WithEvents PanelButtons As RenlevoControls.PanelNC
    Friend WithEvents BtnCancel As RenlevoControls.ButtonNC
    Friend WithEvents BtnOk As RenlevoControls.ButtonNC
    Friend WithEvents TabButton7 As RenlevoControls.ButtonOrange
    Friend WithEvents TabButton10 As RenlevoControls.ButtonOrange
    Friend WithEvents TabButton5 As RenlevoControls.ButtonOrange
    Friend WithEvents TabButton4 As RenlevoControls.ButtonOrange
    Friend WithEvents TabButton6 As RenlevoControls.ButtonOrange
    Friend WithEvents TabButton8 As RenlevoControls.ButtonOrange
    Friend WithEvents TabButton9 As RenlevoControls.ButtonOrange
    Friend WithEvents TabButton3 As RenlevoControls.ButtonOrange
    Friend WithEvents TabButton1 As RenlevoControls.ButtonOrange
    Friend WithEvents TabButton2 As RenlevoControls.ButtonOrange
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage_1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPanel1 As RenlevoControls.PanelLabelTop
    Friend WithEvents TabPage_2 As System.Windows.Forms.TabPage
    Friend WithEvents TabPanel2 As RenlevoControls.PanelLabelTop
    Friend WithEvents TabPage_4 As System.Windows.Forms.TabPage
    Friend WithEvents TabPanel4 As RenlevoControls.PanelLabelTop
    Friend WithEvents TabPage_6 As System.Windows.Forms.TabPage
    Friend WithEvents TabPanel6 As RenlevoControls.PanelLabelTop
    Friend WithEvents TabPage_7 As System.Windows.Forms.TabPage
    Friend WithEvents TabPanel7 As RenlevoControls.PanelLabelTop
    Friend WithEvents TabPage_8 As System.Windows.Forms.TabPage
    Friend WithEvents TabPanel8 As RenlevoControls.PanelLabelTop
    Friend WithEvents TabPage_9 As System.Windows.Forms.TabPage
    Friend WithEvents TabPanel9 As RenlevoControls.PanelLabelTop
    Friend WithEvents TabPage_10 As System.Windows.Forms.TabPage
    Friend WithEvents TabPanel10 As RenlevoControls.PanelLabelTop
    Friend WithEvents TabPage_11 As System.Windows.Forms.TabPage
    Friend WithEvents TabPanel11 As RenlevoControls.PanelLabelTop
    Friend WithEvents Panel4 As RenlevoControls.PanelNC
    Friend WithEvents Panel15 As RenlevoControls.PanelNC
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents PanelSunflowers As RenlevoControls.PanelNC
    Friend WithEvents Label190 As RenlevoControls.LabelNC
    Friend WithEvents Label196 As RenlevoControls.LabelNC
    Friend WithEvents Label197 As RenlevoControls.LabelNC
    Friend WithEvents Label199 As RenlevoControls.LabelNC
    Friend WithEvents CheckSunflowers As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckLinRegYXLine As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckConnect As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckSpline As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckMedSmooth As RenlevoControls.CheckBoxNC
    Friend WithEvents ApplyButton As RenlevoControls.ButtonOrange
    Friend WithEvents AutoScaleCheckBox As RenlevoControls.CheckBoxNC
    Friend WithEvents BackgroundWorker01 As System.ComponentModel.BackgroundWorker
    Friend WithEvents BottomBorderPanel As RenlevoControls.PanelNC
    Friend WithEvents BrowseButton As RenlevoControls.ButtonNC
    Friend WithEvents Button01 As RenlevoControls.ButtonNC
    Friend WithEvents Button012 As RenlevoControls.ButtonNC
    Friend WithEvents Button012Alt As RenlevoControls.ButtonNC
    Friend WithEvents Button013 As RenlevoControls.ButtonNC
    Friend WithEvents Button01Alt As RenlevoControls.ButtonNC
    Friend WithEvents Button02 As RenlevoControls.ButtonNC
    Friend WithEvents Button022 As RenlevoControls.ButtonNC
    Friend WithEvents Button022Alt As RenlevoControls.ButtonNC
    Friend WithEvents Button023 As RenlevoControls.ButtonNC
    Friend WithEvents Button02Alt As RenlevoControls.ButtonNC
    Friend WithEvents Button03 As RenlevoControls.ButtonNC
    Friend WithEvents Button032 As RenlevoControls.ButtonNC
    Friend WithEvents Button032Alt As RenlevoControls.ButtonNC
    Friend WithEvents Button033 As RenlevoControls.ButtonNC
    Friend WithEvents Button03Alt As RenlevoControls.ButtonNC
    Friend WithEvents Button04 As RenlevoControls.ButtonNC
    Friend WithEvents Button042 As RenlevoControls.ButtonNC
    Friend WithEvents Button043 As RenlevoControls.ButtonNC
    Friend WithEvents Button04Alt As RenlevoControls.ButtonNC
    Friend WithEvents Button05 As RenlevoControls.ButtonNC
    Friend WithEvents Button052 As RenlevoControls.ButtonNC
    Friend WithEvents Button053 As RenlevoControls.ButtonNC
    Friend WithEvents Button05Alt As RenlevoControls.ButtonNC
    Friend WithEvents Button06 As RenlevoControls.ButtonNC
    Friend WithEvents Button062 As RenlevoControls.ButtonNC
    Friend WithEvents Button063 As RenlevoControls.ButtonNC
    Friend WithEvents Button06Alt As RenlevoControls.ButtonNC
    Friend WithEvents Button07 As RenlevoControls.ButtonNC
    Friend WithEvents Button072 As RenlevoControls.ButtonNC
    Friend WithEvents Button073 As RenlevoControls.ButtonNC
    Friend WithEvents Button07Alt As RenlevoControls.ButtonNC
    Friend WithEvents Button08 As RenlevoControls.ButtonNC
    Friend WithEvents Button082 As RenlevoControls.ButtonNC
    Friend WithEvents Button09 As RenlevoControls.ButtonNC
    Friend WithEvents Button092 As RenlevoControls.ButtonNC
    Friend WithEvents Button102 As RenlevoControls.ButtonNC
    Friend WithEvents Button102Alt As RenlevoControls.ButtonNC
    Friend WithEvents Button10Alt As RenlevoControls.ButtonNC
    Friend WithEvents Button11 As RenlevoControls.ButtonNC
    Friend WithEvents Button110 As RenlevoControls.ButtonNC
    Friend WithEvents Button111 As RenlevoControls.ButtonNC
    Friend WithEvents Button112 As RenlevoControls.ButtonNC
    Friend WithEvents Button11Alt As RenlevoControls.ButtonNC
    Friend WithEvents Button12 As RenlevoControls.ButtonNC
    Friend WithEvents Button122 As RenlevoControls.ButtonNC
    Friend WithEvents Button123 As RenlevoControls.ButtonNC
    Friend WithEvents Button12Alt As RenlevoControls.ButtonNC
    Friend WithEvents Button13 As RenlevoControls.ButtonNC
    Friend WithEvents Button13Alt As RenlevoControls.ButtonNC
    Friend WithEvents Button14 As RenlevoControls.ButtonNC
    Friend WithEvents Button14Alt As RenlevoControls.ButtonNC
    Friend WithEvents Button15 As RenlevoControls.ButtonNC
    Friend WithEvents Button152 As RenlevoControls.ButtonNC
    Friend WithEvents Button15Alt As RenlevoControls.ButtonNC
    Friend WithEvents Button16 As RenlevoControls.ButtonNC
    Friend WithEvents Button16Alt As RenlevoControls.ButtonNC
    Friend WithEvents Button17 As RenlevoControls.ButtonNC
    Friend WithEvents Button17Alt As RenlevoControls.ButtonNC
    Friend WithEvents Button18 As RenlevoControls.ButtonNC
    Friend WithEvents Button182 As RenlevoControls.ButtonNC
    Friend WithEvents Button18Alt As RenlevoControls.ButtonNC
    Friend WithEvents Button19 As RenlevoControls.ButtonNC
    Friend WithEvents Button19Alt As RenlevoControls.ButtonNC
    Friend WithEvents Button1Alt As RenlevoControls.ButtonNC
    Friend WithEvents Button1Ctl As RenlevoControls.ButtonNC
    Friend WithEvents Button20 As RenlevoControls.ButtonNC
    Friend WithEvents Button20Alt As RenlevoControls.ButtonNC
    Friend WithEvents Button21 As RenlevoControls.ButtonNC
    Friend WithEvents Button21Alt As RenlevoControls.ButtonNC
    Friend WithEvents Button22 As RenlevoControls.ButtonNC
    Friend WithEvents Button23 As RenlevoControls.ButtonNC
    Friend WithEvents Button24 As RenlevoControls.ButtonNC
    Friend WithEvents Button2Alt As RenlevoControls.ButtonNC
    Friend WithEvents Button2Ctl As RenlevoControls.ButtonNC
    Friend WithEvents Button32 As RenlevoControls.ButtonNC
    Friend WithEvents Button33 As RenlevoControls.ButtonNC
    Friend WithEvents Button34 As RenlevoControls.ButtonNC
    Friend WithEvents Button38 As RenlevoControls.ButtonNC
    Friend WithEvents Button3Alt As RenlevoControls.ButtonNC
    Friend WithEvents Button3Ctl As RenlevoControls.ButtonNC
    Friend WithEvents Button40 As RenlevoControls.ButtonNC
    Friend WithEvents Button42 As RenlevoControls.ButtonNC
    Friend WithEvents Button422 As RenlevoControls.ButtonNC
    Friend WithEvents Button43 As RenlevoControls.ButtonNC
    Friend WithEvents Button44 As RenlevoControls.ButtonNC
    Friend WithEvents Button442 As RenlevoControls.ButtonNC
    Friend WithEvents Button46 As RenlevoControls.ButtonNC
    Friend WithEvents Button4Alt As RenlevoControls.ButtonNC
    Friend WithEvents Button4Ctl As RenlevoControls.ButtonNC
    Friend WithEvents Button52 As RenlevoControls.ButtonNC
    Friend WithEvents Button53 As RenlevoControls.ButtonNC
    Friend WithEvents Button54 As RenlevoControls.ButtonNC
    Friend WithEvents Button55 As RenlevoControls.ButtonNC
    Friend WithEvents Button5Alt As RenlevoControls.ButtonNC
    Friend WithEvents Button5Ctl As RenlevoControls.ButtonNC
    Friend WithEvents Button62 As RenlevoControls.ButtonNC
    Friend WithEvents Button6Alt As RenlevoControls.ButtonNC
    Friend WithEvents Button6Ctl As RenlevoControls.ButtonNC
    Friend WithEvents Button72 As RenlevoControls.ButtonNC
    Friend WithEvents Button7Alt As RenlevoControls.ButtonNC
    Friend WithEvents Button7Ctl As RenlevoControls.ButtonNC
    Friend WithEvents Button82 As RenlevoControls.ButtonNC
    Friend WithEvents Button8Alt As RenlevoControls.ButtonNC
    Friend WithEvents Button8Ctl As RenlevoControls.ButtonNC
    Friend WithEvents Button9 As RenlevoControls.ButtonNC
    Friend WithEvents Button92 As RenlevoControls.ButtonNC
    Friend WithEvents Button9Alt As RenlevoControls.ButtonNC
    Friend WithEvents ButtonNc11 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonNc13 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonNc15 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonNc17 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonNc19 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonNc21 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonNc23 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonNc25 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonNc27 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonNc29 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonNc3 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonNc31 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonNc33 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonNc35 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonNc37 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonNc5 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonNc7 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonNc9 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonNcSlot1 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonNcSlot3 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonNcSlot4 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonNcSlot5 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonNcSlot6 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonNcSlot7 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonNcSlot8 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonOrangeSlot32 As RenlevoControls.ButtonOrange
    Friend Shadows WithEvents CancelButton As RenlevoControls.ButtonNC
    Friend WithEvents Check01 As RenlevoControls.CheckBoxNC
    Friend WithEvents Check02 As RenlevoControls.CheckBoxNC
    Friend WithEvents Check1 As RenlevoControls.CheckBoxNC
    Friend WithEvents Check10 As RenlevoControls.CheckBoxNC
    Friend WithEvents Check2 As RenlevoControls.CheckBoxNC
    Friend WithEvents Check3 As RenlevoControls.CheckBoxNC
    Friend WithEvents Check4 As RenlevoControls.CheckBoxNC
    Friend WithEvents Check5 As RenlevoControls.CheckBoxNC
    Friend WithEvents Check6 As RenlevoControls.CheckBoxNC
    Friend WithEvents Check7 As RenlevoControls.CheckBoxNC
    Friend WithEvents Check8 As RenlevoControls.CheckBoxNC
    Friend WithEvents Check9 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox01 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox012 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox012Alt As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox013 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox01Alt As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox02 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox022 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox023 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox024 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox03 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox032 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox033 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox034 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox04 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox042 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox043 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox044 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox04Alt As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox05 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox052 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox053 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox054 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox05Alt As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox062 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox063 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox07 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox082 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox09 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox10 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox102 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox103 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox11 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox112 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox113 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox12 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox122 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox13 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox132 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox14 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox142 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox15 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox152 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox16 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox162 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox16Alt As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox17 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox172 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox17Alt As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox18 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox182 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox19 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox192 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox1Alt As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox1Ctl As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox20 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox202 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox21 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox212 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox22 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox222 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox22Alt As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox23 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox232 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox24 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox242 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox25 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox252 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox26 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox27 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox28 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox29 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox2Alt As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox30 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox31 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox32 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox32Alt As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox33 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox36 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox39 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox3Alt As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox41 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox43 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox45 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox47 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox4Alt As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox54 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox5Alt As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox6 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox6Alt As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox7 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox7Alt As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox8 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox9 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxControl56 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxControl60 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxControl62 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxControl64 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxControl74 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxNc1 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxNc3 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxNc5 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxNc7 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxNcSlot1 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxNcSlot2 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxNcSlot3 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxNcSlot4 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxNcSlot5 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxNcSlot6 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxNcSlot7 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckedList1 As System.Windows.Forms.CheckedListBox
    Friend WithEvents CheckedList2 As System.Windows.Forms.CheckedListBox
    Friend WithEvents CheckedList3 As System.Windows.Forms.CheckedListBox
    Friend WithEvents CheckedList4 As System.Windows.Forms.CheckedListBox
    Friend WithEvents CheckedList5 As System.Windows.Forms.CheckedListBox
    Friend WithEvents CheckedList6 As System.Windows.Forms.CheckedListBox
    Friend WithEvents CheckedList7 As System.Windows.Forms.CheckedListBox
    Friend WithEvents CloseButton As RenlevoControls.ButtonNC
    Friend WithEvents Combo01 As RenlevoControls.ComboBoxNC
    Friend WithEvents Combo02 As RenlevoControls.ComboBoxNC
    Friend WithEvents Combo03 As RenlevoControls.ComboBoxNC
    Friend WithEvents Combo04 As RenlevoControls.ComboBoxNC
    Friend WithEvents Combo05 As RenlevoControls.ComboBoxNC
    Friend WithEvents Combo06 As RenlevoControls.ComboBoxNC
    Friend WithEvents Combo07 As RenlevoControls.ComboBoxNC
    Friend WithEvents Combo08 As RenlevoControls.ComboBoxNC
    Friend WithEvents Combo09 As RenlevoControls.ComboBoxNC
    Friend WithEvents Combo1 As RenlevoControls.ComboBoxNC
    Friend WithEvents Combo10 As RenlevoControls.ComboBoxNC
    Friend WithEvents Combo11 As RenlevoControls.ComboBoxNC
    Friend WithEvents Combo12 As RenlevoControls.ComboBoxNC
    Friend WithEvents Combo13 As RenlevoControls.ComboBoxNC
    Friend WithEvents Combo14 As RenlevoControls.ComboBoxNC
    Friend WithEvents Combo15 As RenlevoControls.ComboBoxNC
    Friend WithEvents Combo16 As RenlevoControls.ComboBoxNC
    Friend WithEvents Combo2 As RenlevoControls.ComboBoxNC
    Friend WithEvents Combo3 As RenlevoControls.ComboBoxNC
    Friend WithEvents Combo4 As RenlevoControls.ComboBoxNC
    Friend WithEvents Combo5 As RenlevoControls.ComboBoxNC
    Friend WithEvents Combo6 As RenlevoControls.ComboBoxNC
    Friend WithEvents Combo7 As RenlevoControls.ComboBoxNC
    Friend WithEvents Combo8 As RenlevoControls.ComboBoxNC
    Friend WithEvents Combo9 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox01 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox012 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox02 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox023 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox02Alt As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox03 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox032 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox04 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox05 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox052 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox06 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox062 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox07 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox072 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox08 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox09 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox1 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox10 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox11 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox12 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox13 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox14 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox15 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox16 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox17 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox18 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox19 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox1Alt As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox2 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox22 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox222 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox2Alt As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox3 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox32 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox4 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox42 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox5 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox52 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox6 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox7 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox8 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox9 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBoxControl100 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBoxControl106 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBoxControl44 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBoxControl48 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBoxControl52 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBoxControl76 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBoxControl80 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBoxControl94 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBoxNc10 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBoxNc2 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBoxNc8 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBoxNcSlot1 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBoxNcSlot2 As RenlevoControls.ComboBoxNC
    Friend WithEvents CopyButton As RenlevoControls.ButtonNC
    Friend WithEvents DeleteButton As RenlevoControls.ButtonNC
    Friend WithEvents ErrorPanel As RenlevoControls.PanelNC
    Friend WithEvents ExportButton2 As RenlevoControls.ButtonNC
    Friend WithEvents ExtraSymbolSplitButton As RenlevoControls.SplitButton
    Friend WithEvents FrameLine As RenlevoControls.HeadingLine
    Friend WithEvents Heading3 As RenlevoControls.HeadingUnderline
    Friend WithEvents HeadingUnderline23 As RenlevoControls.HeadingUnderline
    Friend WithEvents Label012 As RenlevoControls.LabelNC
    Friend WithEvents Label022 As RenlevoControls.LabelNC
    Friend WithEvents Label032 As RenlevoControls.LabelNC
    Friend WithEvents Label062 As RenlevoControls.LabelNC
    Friend WithEvents Label082 As RenlevoControls.LabelNC
    Friend WithEvents Label092 As RenlevoControls.LabelNC
    Friend WithEvents Label114 As RenlevoControls.LabelNC
    Friend WithEvents Label132 As RenlevoControls.LabelNC
    Friend WithEvents LegendGroupColumnCheckBox As RenlevoControls.CheckBoxNC
    Friend WithEvents LegendGroupTitleTextBox As RenlevoControls.TextBoxNC
    Friend WithEvents LegendLabelSpacingSpinBox As RenlevoControls.SpinBoxNC
    Friend WithEvents LegendLabelTitleTextBox As RenlevoControls.TextBoxNC
    Friend WithEvents LegendPanel As RenlevoControls.PanelNC
    Friend WithEvents ListBox01 As RenlevoControls.ListBoxNC
    Friend WithEvents ListBox1 As RenlevoControls.ListBoxNC
    Friend WithEvents ListBox2 As RenlevoControls.ListBoxNC
    Friend WithEvents MainSplitter As System.Windows.Forms.SplitContainer
    Friend WithEvents MainTabControl As System.Windows.Forms.TabControl
    Friend WithEvents MenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents NextButton As RenlevoControls.ButtonNC
    Friend WithEvents OkButton As RenlevoControls.ButtonNC
    Friend WithEvents Panel01 As RenlevoControls.PanelNC
    Friend WithEvents Panel012 As RenlevoControls.PanelNC
    Friend WithEvents Panel012Alt As RenlevoControls.PanelNC
    Friend WithEvents Panel022 As RenlevoControls.PanelNC
    Friend WithEvents Panel022Alt As RenlevoControls.PanelNC
    Friend WithEvents Panel024 As RenlevoControls.PanelNC
    Friend WithEvents Panel03 As RenlevoControls.PanelNC
    Friend WithEvents Panel032 As RenlevoControls.PanelNC
    Friend WithEvents Panel032Alt As RenlevoControls.PanelNC
    Friend WithEvents Panel033 As RenlevoControls.PanelNC
    Friend WithEvents Panel04 As RenlevoControls.PanelNC
    Friend WithEvents Panel043 As RenlevoControls.PanelNC
    Friend WithEvents Panel04Alt As RenlevoControls.PanelNC
    Friend WithEvents Panel05 As RenlevoControls.PanelNC
    Friend WithEvents Panel052 As RenlevoControls.PanelNC
    Friend WithEvents Panel05Alt As RenlevoControls.PanelNC
    Friend WithEvents Panel06 As RenlevoControls.PanelNC
    Friend WithEvents Panel062 As RenlevoControls.PanelNC
    Friend WithEvents Panel07 As RenlevoControls.PanelNC
    Friend WithEvents Panel082 As RenlevoControls.PanelNC
    Friend WithEvents Panel09 As RenlevoControls.PanelNC
    Friend WithEvents Panel092 As RenlevoControls.PanelNC
    Friend WithEvents Panel103 As RenlevoControls.PanelNC
    Friend WithEvents Panel10Alt As RenlevoControls.PanelNC
    Friend WithEvents Panel112 As RenlevoControls.PanelNC
    Friend WithEvents Panel11Alt As RenlevoControls.PanelNC
    Friend WithEvents Panel122 As RenlevoControls.PanelNC
    Friend WithEvents Panel122Alt As RenlevoControls.PanelNC
    Friend WithEvents Panel12Alt As RenlevoControls.PanelNC
    Friend WithEvents Panel132 As RenlevoControls.PanelNC
    Friend WithEvents Panel14Alt As RenlevoControls.PanelNC
    Friend WithEvents Panel15Alt As RenlevoControls.PanelNC
    Friend WithEvents Panel16Alt As RenlevoControls.PanelNC
    Friend WithEvents Panel17Alt As RenlevoControls.PanelNC
    Friend WithEvents Panel18 As RenlevoControls.PanelNC
    Friend WithEvents Panel1Ctl As RenlevoControls.PanelNC
    Friend WithEvents Panel20 As RenlevoControls.PanelNC
    Friend WithEvents Panel23 As RenlevoControls.PanelNC
    Friend WithEvents Panel31 As RenlevoControls.PanelNC
    Friend WithEvents Panel322 As RenlevoControls.PanelNC
    Friend WithEvents Panel332 As RenlevoControls.PanelNC
    Friend WithEvents Panel37 As RenlevoControls.PanelNC
    Friend WithEvents Panel3Alt As RenlevoControls.PanelNC
    Friend WithEvents Panel4Alt As RenlevoControls.PanelNC
    Friend WithEvents Panel51 As RenlevoControls.PanelNC
    Friend WithEvents Panel522 As RenlevoControls.PanelNC
    Friend WithEvents Panel62 As RenlevoControls.PanelNC
    Friend WithEvents Panel6Alt As RenlevoControls.PanelNC
    Friend WithEvents Panel72 As RenlevoControls.PanelNC
    Friend WithEvents Panel82 As RenlevoControls.PanelNC
    Friend WithEvents Panel9Alt As RenlevoControls.PanelNC
    Friend WithEvents PanelControl58 As RenlevoControls.PanelNC
    Friend WithEvents PanelControl68 As RenlevoControls.PanelNC
    Friend WithEvents PanelControl98 As RenlevoControls.PanelNC
    Friend WithEvents PanelCurved01 As RenlevoControls.PanelCurvedNC
    Friend WithEvents PanelNcSlot11 As RenlevoControls.PanelNC
    Friend WithEvents PanelNcSlot12 As RenlevoControls.PanelNC
    Friend WithEvents PanelNcSlot13 As RenlevoControls.PanelNC
    Friend WithEvents PanelNcSlot3 As RenlevoControls.PanelNC
    Friend WithEvents PanelNcSlot4 As RenlevoControls.PanelNC
    Friend WithEvents PanelNcSlot5 As RenlevoControls.PanelNC
    Friend WithEvents PanelNcSlot6 As RenlevoControls.PanelNC
    Friend WithEvents PanelNcSlot7 As RenlevoControls.PanelNC
    Friend WithEvents PanelNcSlot9 As RenlevoControls.PanelNC
    Friend WithEvents PanelSlot10 As RenlevoControls.PanelNC
    Friend WithEvents PanelSlot11 As RenlevoControls.PanelNC
    Friend WithEvents PanelSlot12 As RenlevoControls.PanelNC
    Friend WithEvents PanelSlot13 As RenlevoControls.PanelNC
    Friend WithEvents PanelSlot14 As RenlevoControls.PanelNC
    Friend WithEvents PanelSlot15 As RenlevoControls.PanelNC
    Friend WithEvents PanelSlot16 As RenlevoControls.PanelNC
    Friend WithEvents PanelSlot17 As RenlevoControls.PanelNC
    Friend WithEvents PanelSlot18 As RenlevoControls.PanelNC
    Friend WithEvents PanelSlot19 As RenlevoControls.PanelNC
    Friend WithEvents PanelSlot20 As RenlevoControls.PanelNC
    Friend WithEvents PanelSlot21 As RenlevoControls.PanelNC
    Friend WithEvents PanelSlot22 As RenlevoControls.PanelNC
    Friend WithEvents PanelSlot23 As RenlevoControls.PanelNC
    Friend WithEvents PanelSlot24 As RenlevoControls.PanelNC
    Friend WithEvents PanelSlot25 As RenlevoControls.PanelNC
    Friend WithEvents PanelSlot26 As RenlevoControls.PanelNC
    Friend WithEvents PanelSlot28 As RenlevoControls.PanelNC
    Friend WithEvents PanelSlot29 As RenlevoControls.PanelNC
    Friend WithEvents PanelSlot30 As RenlevoControls.PanelNC
    Friend WithEvents PanelSlot31 As RenlevoControls.PanelNC
    Friend WithEvents PanelSlot5 As RenlevoControls.PanelNC
    Friend WithEvents PanelSlot6 As RenlevoControls.PanelNC
    Friend WithEvents PanelSlot7 As RenlevoControls.PanelNC
    Friend WithEvents PanelSlot8 As RenlevoControls.PanelNC
    Friend WithEvents PanelSlot9 As RenlevoControls.PanelNC
    Friend WithEvents PictureBox01 As System.Windows.Forms.PictureBox
    Friend WithEvents PrintButton As RenlevoControls.ButtonNC
    Friend WithEvents RadioButtonEight As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioButtonEighteen As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioButtonEleven As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioButtonFifteen As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioButtonFive As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioButtonFour As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioButtonFourteen As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioButtonNcSlot1 As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioButtonNcSlot2 As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioButtonNcSlot3 As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioButtonNcSlot4 As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioButtonNine As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioButtonNineteen As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioButtonOne As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioButtonSeven As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioButtonSeventeen As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioButtonSix As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioButtonSixteen As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioButtonTen As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioButtonThirteen As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioButtonThree As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioButtonTwelve As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioButtonTwenty As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioButtonTwentyOne As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioButtonTwo As RenlevoControls.RadioButtonNC
    Friend WithEvents RefreshButton As RenlevoControls.ButtonNC
    Friend WithEvents ResetButton As RenlevoControls.ButtonNC
    Friend WithEvents SaveButton As RenlevoControls.ButtonNC
    Friend WithEvents ScaleComboBox As RenlevoControls.ComboBoxNC
    Friend WithEvents Shape1 As Microsoft.VisualBasic.PowerPacks.RectangleShape
    Friend WithEvents ShowErrorsCheckBox As RenlevoControls.CheckBoxNC
    Friend WithEvents ShowGridCheckBox As RenlevoControls.CheckBoxNC
    Friend WithEvents ShowGridCheckBox2 As RenlevoControls.CheckBoxNC
    Friend WithEvents ShowLabelsCheckBox As RenlevoControls.CheckBoxNC
    Friend WithEvents ShowLegendCheckBox As RenlevoControls.CheckBoxNC
    Friend WithEvents ShowLegendCheckBox2 As RenlevoControls.CheckBoxNC
    Friend WithEvents ShowPointsCheckBox As RenlevoControls.CheckBoxNC
    Friend WithEvents ShowTrendCheckBox As RenlevoControls.CheckBoxNC
    Friend WithEvents SideSplitter As System.Windows.Forms.SplitContainer
    Friend WithEvents Spin1 As RenlevoControls.SpinBoxNC
    Friend WithEvents Spin2 As RenlevoControls.SpinBoxNC
    Friend WithEvents Spin3 As RenlevoControls.SpinBoxNC
    Friend WithEvents Spin4 As RenlevoControls.SpinBoxNC
    Friend WithEvents Spin5 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox01 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox01Alt As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox02 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox03 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox04 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox08 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox09 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox11 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox12 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox13 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox19 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox1Alt As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox23 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox25 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox26 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox27 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox2Alt As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox2Ctl As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox3Alt As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox3Ctl As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox4Alt As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox4Ctl As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox5 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox5Alt As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxControl18 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxControl24 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxControl30 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxControl34 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxControl36 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxControl38 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxControl4 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxControl40 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxControl42 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxControl70 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxControl88 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxControl92 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxNc1 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxNc3 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxNc5 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxNc7 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxNcSlot1 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxNcSlot2 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxNcSlot3 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxNcSlot4 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxNcSlot5 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxOne As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxThree As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxTwo As RenlevoControls.SpinBoxNC
    Friend WithEvents Split1 As RenlevoControls.SplitButton
    Friend WithEvents Split2 As RenlevoControls.SplitButton
    Friend WithEvents SplitButton01 As RenlevoControls.SplitButton
    Friend WithEvents SplitButton012 As RenlevoControls.SplitButton
    Friend WithEvents SplitButton01Alt As RenlevoControls.SplitButton
    Friend WithEvents SplitButton02 As RenlevoControls.SplitButton
    Friend WithEvents SplitButton10 As RenlevoControls.SplitButton
    Friend WithEvents SplitButton12 As RenlevoControls.SplitButton
    Friend WithEvents SplitButton1Alt As RenlevoControls.SplitButton
    Friend WithEvents SplitButton22 As RenlevoControls.SplitButton
    Friend WithEvents SplitButton2Alt As RenlevoControls.SplitButton
    Friend WithEvents SplitButton3 As RenlevoControls.SplitButton
    Friend WithEvents SplitButton32 As RenlevoControls.SplitButton
    Friend WithEvents SplitButton4 As RenlevoControls.SplitButton
    Friend WithEvents SplitButton5 As RenlevoControls.SplitButton
    Friend WithEvents SplitButton6 As RenlevoControls.SplitButton
    Friend WithEvents SplitButton7 As RenlevoControls.SplitButton
    Friend WithEvents SplitButton8 As RenlevoControls.SplitButton
    Friend WithEvents SplitButton9 As RenlevoControls.SplitButton
    Friend WithEvents SplitContainer01 As System.Windows.Forms.SplitContainer
    Friend WithEvents StatusPanel2 As RenlevoControls.PanelNC
    Friend WithEvents StatusUnderline As RenlevoControls.HeadingUnderline
    Friend WithEvents SymbolButton As RenlevoControls.ButtonNC
    Friend WithEvents TextBox01 As RenlevoControls.TextBoxNC
    Friend WithEvents TextBox1Ctl As RenlevoControls.TextBoxNC
    Friend WithEvents TextBox2Ctl As RenlevoControls.TextBoxNC
    Friend WithEvents TextBox3Ctl As RenlevoControls.TextBoxNC
    Friend WithEvents TextBoxControl102 As RenlevoControls.TextBoxNC
    Friend WithEvents TextBoxNcSlot1 As RenlevoControls.TextBoxNC
    Friend WithEvents TextBoxNcSlot2 As RenlevoControls.TextBoxNC
    Friend WithEvents UseLogScaleCheckBox As RenlevoControls.CheckBoxNC
    Friend WithEvents VerticalLabelSpacingSpinBox As RenlevoControls.SpinBoxNC
    Friend WithEvents VerticalLabelTitleTextBox As RenlevoControls.TextBoxNC
    Friend WithEvents YAxisLine As RenlevoControls.HeadingLine
    Friend WithEvents ZoomOutButton As RenlevoControls.ButtonNC
    Friend Shadows WithEvents HelpButton As RenlevoControls.ButtonNC

    Friend Function GetButtonOrangeSlot32() As RenlevoControls.ButtonOrange
        Return ButtonOrangeSlot32
    End Function
    Friend Function GetCheck10() As RenlevoControls.CheckBoxNC
        Return Check10
    End Function
    Friend Function GetCombo02() As RenlevoControls.ComboBoxNC
        Return Combo02
    End Function
    Friend Function GetCombo03() As RenlevoControls.ComboBoxNC
        Return Combo03
    End Function
    Friend Function GetCombo04() As RenlevoControls.ComboBoxNC
        Return Combo04
    End Function
    Friend Function GetCombo05() As RenlevoControls.ComboBoxNC
        Return Combo05
    End Function
    Friend Function GetCombo06() As RenlevoControls.ComboBoxNC
        Return Combo06
    End Function
    Friend Function GetCombo07() As RenlevoControls.ComboBoxNC
        Return Combo07
    End Function
    Friend Function GetCombo11() As RenlevoControls.ComboBoxNC
        Return Combo11
    End Function
    Friend Function GetCombo12() As RenlevoControls.ComboBoxNC
        Return Combo12
    End Function
    Friend Function GetCombo13() As RenlevoControls.ComboBoxNC
        Return Combo13
    End Function
    Friend Function GetCombo14() As RenlevoControls.ComboBoxNC
        Return Combo14
    End Function
    Friend Function GetCombo15() As RenlevoControls.ComboBoxNC
        Return Combo15
    End Function
    Friend Function GetCombo16() As RenlevoControls.ComboBoxNC
        Return Combo16
    End Function
    Friend Function GetComboBox4() As RenlevoControls.ComboBoxNC
        Return ComboBox4
    End Function
    Friend Function GetContentPanel() As RenlevoControls.PanelNC
        Return ContentPanel
    End Function
    Friend Function GetLabel022() As RenlevoControls.LabelNC
        Return Label022
    End Function
    Friend Function GetLabel062() As RenlevoControls.LabelNC
        Return Label062
    End Function
    Friend Function GetLabel10() As RenlevoControls.LabelNC
        Return Label10
    End Function
    Friend Function GetLabel114() As RenlevoControls.LabelNC
        Return Label114
    End Function
    Friend Function GetLabel12() As RenlevoControls.LabelNC
        Return Label12
    End Function
    Friend Function GetLabel132() As RenlevoControls.LabelNC
        Return Label132
    End Function
    Friend Function GetMainSplitter() As System.Windows.Forms.SplitContainer
        Return MainSplitter
    End Function
    Friend Function GetPanel16() As RenlevoControls.PanelNC
        Return panel16
    End Function
    Friend Function GetPanel17() As RenlevoControls.PanelNC
        Return panel17
    End Function
    Friend Function GetPanelNcSlot11() As RenlevoControls.PanelNC
        Return PanelNcSlot11
    End Function
    Friend Function GetPanelNcSlot3() As RenlevoControls.PanelNC
        Return PanelNcSlot3
    End Function
    Friend Function GetShape1() As Microsoft.VisualBasic.PowerPacks.RectangleShape
        Return Shape1
    End Function
    Friend Function GetSpinBox09() As RenlevoControls.SpinBoxNC
        Return SpinBox09
    End Function
    Friend Function GetSpinBoxControl70() As RenlevoControls.SpinBoxNC
        Return SpinBoxControl70
    End Function
    Friend Function GetSplit2() As RenlevoControls.SplitButton
        Return Split2
    End Function

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me._components = New System.ComponentModel.Container()
        Me.label39 = New RenlevoControls.LabelNC()
        Me.btnOrderDownHort = New RenlevoControls.ButtonNC()
        Me.btnOrderUpHort = New RenlevoControls.ButtonNC()
        Me.listBoxBorderOrderHort = New RenlevoControls.ListBoxNC()
        Me.btnPetalLine = New RenlevoControls.SplitButton()
        Me.spinSunXBins = New RenlevoControls.SpinBoxNC()
        Me.spinSunYBins = New RenlevoControls.SpinBoxNC()
        Me.spinSunMaxPetals = New RenlevoControls.SpinBoxNC()
        Me.spinSunZBins = New RenlevoControls.SpinBoxNC()
        Me.checkShowSymbols = New RenlevoControls.CheckBoxNC()
        Me.timer1 = New System.Windows.Forms.Timer(Me._components)
        Me.panelNC159 = New RenlevoControls.PanelNC()
        Me.headingUnderline8 = New RenlevoControls.HeadingUnderline()
        Me.labelNC4 = New RenlevoControls.LabelNC()
        Me.labelNC5 = New RenlevoControls.LabelNC()
        Me.labelNC7 = New RenlevoControls.LabelNC()
        Me.labelNC8 = New RenlevoControls.LabelNC()
        Me.labelNC12 = New RenlevoControls.LabelNC()
        Me.labelNC26 = New RenlevoControls.LabelNC()
        Me.labelNC42 = New RenlevoControls.LabelNC()
        Me.labelNC45 = New RenlevoControls.LabelNC()
        Me.labelNC56 = New RenlevoControls.LabelNC()
        Me.tabControlNC2 = New RenlevoControls.TabControlNC()
        Me.panelNC45 = New RenlevoControls.PanelNC()
        Me.headingUnderline21 = New RenlevoControls.HeadingUnderline()
        Me.tabPage2 = New System.Windows.Forms.TabPage()
        Me.label22 = New RenlevoControls.LabelNC()
        Me.label43 = New RenlevoControls.LabelNC()
        Me.label42 = New RenlevoControls.LabelNC()
        Me.label24 = New RenlevoControls.LabelNC()
        Me.label23 = New RenlevoControls.LabelNC()
        Me.tabPage7 = New System.Windows.Forms.TabPage()
        Me.label104 = New RenlevoControls.LabelNC()
        Me.btnNumberMajorTicksX = New RenlevoControls.ButtonNC()
        Me.btnNumberMajorTicksY = New RenlevoControls.ButtonNC()
        Me.btnExtendYAxis = New RenlevoControls.ButtonNC()
        Me.btnExtendXAxis = New RenlevoControls.ButtonNC()
        Me.panelNC4 = New RenlevoControls.PanelNC()
        Me.labelNC13 = New RenlevoControls.LabelNC()
        Me.labelNC15 = New RenlevoControls.LabelNC()
        Me.labelNC1 = New RenlevoControls.LabelNC()
        Me.panelNC16 = New RenlevoControls.PanelNC()
        Me.headingUnderline13 = New RenlevoControls.HeadingUnderline()
        Me.labelNC9 = New RenlevoControls.LabelNC()
        Me.dropDownScaleX = New RenlevoControls.ComboBoxNC()
        Me.panelNC41 = New RenlevoControls.PanelNC()
        Me.label50 = New RenlevoControls.LabelNC()
        Me.dropDownLogBaseX = New RenlevoControls.ComboBoxNC()
        Me.dropDownLogFormatX = New RenlevoControls.ComboBoxNC()
        Me.label153 = New RenlevoControls.LabelNC()
        Me.labelNC18 = New RenlevoControls.LabelNC()
        Me.panelNC18 = New RenlevoControls.PanelNC()
        Me.headingUnderline4 = New RenlevoControls.HeadingUnderline()
        Me.panelNC20 = New RenlevoControls.PanelNC()
        Me.headingUnderline18 = New RenlevoControls.HeadingUnderline()
        Me.labelNC17 = New RenlevoControls.LabelNC()
        Me.dropDownScaleY = New RenlevoControls.ComboBoxNC()
        Me.panelNC29 = New RenlevoControls.PanelNC()
        Me.label47 = New RenlevoControls.LabelNC()
        Me.dropDownLogBaseY = New RenlevoControls.ComboBoxNC()
        Me.dropDownLogFormatY = New RenlevoControls.ComboBoxNC()
        Me.label51 = New RenlevoControls.LabelNC()
        Me.labelNC19 = New RenlevoControls.LabelNC()
        Me.labelNC20 = New RenlevoControls.LabelNC()
        Me.labelNC21 = New RenlevoControls.LabelNC()
        Me.panelNC43 = New RenlevoControls.PanelNC()
        Me.btnNumberMinorTicksY = New RenlevoControls.ButtonNC()
        Me.headingUnderline20 = New RenlevoControls.HeadingUnderline()
        Me.headingLine1 = New RenlevoControls.HeadingLine()
        Me.panel17 = New RenlevoControls.PanelNC()
        Me.headingUnderline16 = New RenlevoControls.HeadingUnderline()
        Me.btnLegendOrderDown = New RenlevoControls.ButtonNC()
        Me.btnLegendOrderUp = New RenlevoControls.ButtonNC()
        Me.label107 = New RenlevoControls.LabelNC()
        Me.btnLegendEntryOrderDown = New RenlevoControls.ButtonNC()
        Me.btnLegendEntryOrderUp = New RenlevoControls.ButtonNC()
        Me.listBoxLegendEntryOrder = New RenlevoControls.ListBoxNC()
        Me.btnDeleteLine = New RenlevoControls.ButtonNC()
        Me.btnDeleteSymbol = New RenlevoControls.ButtonNC()
        Me.btnDeleteComment = New RenlevoControls.ButtonNC()
        Me.panelNC66 = New RenlevoControls.PanelNC()
        Me.btnPaintDown = New RenlevoControls.ButtonNC()
        Me.btnPaintUp = New RenlevoControls.ButtonNC()
        Me.listBoxDrawOrder = New RenlevoControls.ListBoxNC()
        Me.label111 = New RenlevoControls.LabelNC()
        Me.headingLine4 = New RenlevoControls.HeadingLine()
        Me.btnPaintLast = New RenlevoControls.ButtonNC()
        Me.btnPaintFirst = New RenlevoControls.ButtonNC()
        Me.label108 = New RenlevoControls.LabelNC()
        Me.comboXAxisMax = New RenlevoControls.ComboBoxNC()
        Me.comboXAxisMin = New RenlevoControls.ComboBoxNC()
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
        Me.checkConnectFill = New RenlevoControls.CheckBoxNC()
        Me.dropDownFillToLoess = New RenlevoControls.ComboBoxNC()
        Me.dropDownFillToConnect = New RenlevoControls.ComboBoxNC()
        Me.dropDownFillToPoly = New RenlevoControls.ComboBoxNC()
        Me.dropDownFillToLinReg = New RenlevoControls.ComboBoxNC()
        Me.dropDownFillToMedSmooth = New RenlevoControls.ComboBoxNC()
        Me.dropDownFillToSpline = New RenlevoControls.ComboBoxNC()
        Me.spinLoessPolyOrder = New RenlevoControls.SpinBoxNC()
        Me.spinSplineDerivatives = New RenlevoControls.SpinBoxNC()
        Me.panelNC168 = New RenlevoControls.PanelNC()
        Me.panelNC180 = New RenlevoControls.PanelNC()
        Me.headingLinRegEstimation = New RenlevoControls.HeadingUnderline()
        Me.panelRefLineSingle = New RenlevoControls.PanelNC()
        Me.btnLine45 = New RenlevoControls.SplitButton()
        Me.headingUnderline24 = New RenlevoControls.HeadingUnderline()
        Me.checkLine45 = New RenlevoControls.CheckBoxNC()
        Me.panelNC116 = New RenlevoControls.PanelNC()
        Me.dropDownLine45Fill = New RenlevoControls.ComboBoxNC()
        Me.checkLine45Fill = New RenlevoControls.CheckBoxNC()
        Me.btnLine45Fill = New RenlevoControls.SplitButton()
        Me.spinLine45FillTransparency = New RenlevoControls.SpinBoxNC()
        Me.labelNC69 = New RenlevoControls.LabelNC()
        Me.panelNC124 = New RenlevoControls.PanelNC()
        Me.panelNC125 = New RenlevoControls.PanelNC()
        Me.labelNC70 = New RenlevoControls.LabelNC()
        Me.dropDownDataLabelPosition = New RenlevoControls.ComboBoxNC()
        Me.btnDataLabelLayout = New RenlevoControls.ButtonNC()
        Me.btnDataLabelFont = New RenlevoControls.ButtonNC()
        Me.checkDataLabels = New RenlevoControls.CheckBoxNC()
        Me.headingDataPointLabels = New RenlevoControls.HeadingUnderline()
        Me.checkDataLabelSizeOverride = New RenlevoControls.CheckBoxNC()
        Me.checkDataLabelColorOverride = New RenlevoControls.CheckBoxNC()
        Me.buttonNC1 = New RenlevoControls.ButtonNC()
        Me.menuHelp = New System.Windows.Forms.ToolStripMenuItem()
        Me.menuHelpPlot = New System.Windows.Forms.ToolStripMenuItem()
        Me.menuHelpCommonComponents = New System.Windows.Forms.ToolStripMenuItem()
        Me.checkCancelInteractive = New RenlevoControls.CheckBoxNC()
        Me.btnYErrorBarsLineFmt = New RenlevoControls.ButtonNC()
        Me.checkYErrorBars = New RenlevoControls.CheckBoxNC()
        Me.checkXErrorBars = New RenlevoControls.CheckBoxNC()
        Me.rectangleShape1 = New Microsoft.VisualBasic.PowerPacks.RectangleShape()
        Me.shapeContainer2 = New Microsoft.VisualBasic.PowerPacks.ShapeContainer()
        Me.checkYCrossbars = New RenlevoControls.CheckBoxNC()
        Me.panelNC123 = New RenlevoControls.PanelNC()
        Me.spinYErrorBarCrossbarPercentWidth = New RenlevoControls.SpinBoxNC()
        Me.labelNC109 = New RenlevoControls.LabelNC()
        Me.btnXErrorBarsLineFmt = New RenlevoControls.ButtonNC()
        Me.spinXErrorBarCrossbarPercentWidth = New RenlevoControls.SpinBoxNC()
        Me.checkXCrossbars = New RenlevoControls.CheckBoxNC()
        Me.dropDownErrorXDirection = New RenlevoControls.ComboBoxNC()
        Me.checkDataBarsLeft = New RenlevoControls.CheckBoxNC()
        Me.checkDataBarsRight = New RenlevoControls.CheckBoxNC()
        Me.checkDataBarsTop = New RenlevoControls.CheckBoxNC()
        Me.checkDataBarsBottom = New RenlevoControls.CheckBoxNC()
        Me.checkDataTicksLeft = New RenlevoControls.CheckBoxNC()
        Me.checkDataLinesLeft = New RenlevoControls.CheckBoxNC()
        Me.checkDataLinesTop = New RenlevoControls.CheckBoxNC()
        Me.checkDotPlotHort = New RenlevoControls.CheckBoxNC()
        Me.checkDotPlotVert = New RenlevoControls.CheckBoxNC()
        Me.checkHMean = New RenlevoControls.CheckBoxNC()
        Me.checkVMean = New RenlevoControls.CheckBoxNC()
        Me.panel49 = New RenlevoControls.PanelNC()
        Me.panel48 = New RenlevoControls.PanelNC()
        Me.checkDataLinesRight = New RenlevoControls.CheckBoxNC()
        Me.checkDataLinesBottom = New RenlevoControls.CheckBoxNC()
        Me.panelNC7 = New RenlevoControls.PanelNC()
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
        Me.btnTopMinorTick = New RenlevoControls.ButtonNC()
        Me.btnTopMajorTick = New RenlevoControls.ButtonNC()
        Me.btnLeftMajorTick = New RenlevoControls.ButtonNC()
        Me.btnLeftMinorTick = New RenlevoControls.ButtonNC()
        Me.btnLeftRefLabFont = New RenlevoControls.ButtonNC()
        Me.btnBottomRefLabFont = New RenlevoControls.ButtonNC()
        Me.btnDataTicksTop = New RenlevoControls.ButtonNC()
        Me.checkDataTicksTop = New RenlevoControls.CheckBoxNC()
        Me.btnDataTicksLeft = New RenlevoControls.ButtonNC()
        Me.checkDataTicksRight = New RenlevoControls.CheckBoxNC()
        Me.checkDataTicksBottom = New RenlevoControls.CheckBoxNC()
        Me.tabPage_5 = New System.Windows.Forms.TabPage()
        Me.tabButton11 = New RenlevoControls.ButtonOrange()
        Me.tabPanel5 = New RenlevoControls.PanelLabelTop()
        Me.tabPage_3 = New System.Windows.Forms.TabPage()
        Me.tabPanel3 = New RenlevoControls.PanelLabelTop()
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
        Me.checkMinorTicksBottom = New RenlevoControls.CheckBoxNC()
        Me.checkMinorTicksTop = New RenlevoControls.CheckBoxNC()
        Me.checkTopLabel = New RenlevoControls.CheckBoxNC()
        Me.panelNC19 = New RenlevoControls.PanelNC()
        Me.btnLeftAxisLine = New RenlevoControls.SplitButton()
        Me.btnBottomAxisLine = New RenlevoControls.SplitButton()
        Me.btnLine2Vert = New RenlevoControls.SplitButton()
        Me.btnLine1Vert = New RenlevoControls.SplitButton()
        Me.btnGridMinorV = New RenlevoControls.SplitButton()
        Me.btnGridMajorV = New RenlevoControls.SplitButton()
        Me.btnLine2Hort = New RenlevoControls.SplitButton()
        Me.btnLine1Hort = New RenlevoControls.SplitButton()
        Me.btnGridMinorH = New RenlevoControls.SplitButton()
        Me.btnGridMajorH = New RenlevoControls.SplitButton()
        Me.btnLinRegYXLineFmt = New RenlevoControls.ButtonNC()
        Me.btnHMean = New RenlevoControls.ButtonNC()
        Me.btnVMean = New RenlevoControls.ButtonNC()
        Me.btnConnect = New RenlevoControls.ButtonNC()
        Me.btnSpline = New RenlevoControls.ButtonNC()
        Me.btnMedSmooth = New RenlevoControls.ButtonNC()
        Me.btnLOESS = New RenlevoControls.ButtonNC()
        Me.btnPolyLine = New RenlevoControls.ButtonNC()
        Me.btnCLLineFmt = New RenlevoControls.ButtonNC()
        Me.btnPLLineFmt = New RenlevoControls.ButtonNC()
        Me.btnResidsFmt = New RenlevoControls.ButtonNC()
        Me.headingLinReg = New RenlevoControls.HeadingUnderline()
        Me.panelNC27 = New RenlevoControls.PanelNC()
        Me.panelNC17 = New RenlevoControls.PanelNC()
        Me.panelNC33 = New RenlevoControls.PanelNC()
        Me.label56 = New RenlevoControls.LabelNC()
        Me.label16 = New RenlevoControls.LabelNC()
        Me.headingUnderline35 = New RenlevoControls.HeadingUnderline()
        Me.panelNC30 = New RenlevoControls.PanelNC()
        Me.headingUnderline34 = New RenlevoControls.HeadingUnderline()
        Me.panelNC21 = New RenlevoControls.PanelNC()
        Me.headingUnderline33 = New RenlevoControls.HeadingUnderline()
        Me.label141 = New RenlevoControls.LabelNC()
        Me.label144 = New RenlevoControls.LabelNC()
        Me.btnTopLabelShift = New RenlevoControls.ButtonNC()
        Me.btnLeftLabelShift = New RenlevoControls.ButtonNC()
        Me.btnTitleBottom2Shift = New RenlevoControls.ButtonNC()
        Me.btnTitleTop1Shift = New RenlevoControls.ButtonNC()
        Me.btnTitleBottom1Shift = New RenlevoControls.ButtonNC()
        Me.btnTitleTop2Shift = New RenlevoControls.ButtonNC()
        Me.btnLeftRefLabShift = New RenlevoControls.ButtonNC()
        Me.btnBottomRefLabShift = New RenlevoControls.ButtonNC()
        Me.btnLegendShift = New RenlevoControls.ButtonNC()
        Me.panel1 = New RenlevoControls.PanelNC()
        Me.label150 = New RenlevoControls.LabelNC()
        Me.label149 = New RenlevoControls.LabelNC()
        Me.label14 = New RenlevoControls.LabelNC()
        Me.headingUnderline11 = New RenlevoControls.HeadingUnderline()
        Me.panelNC9 = New RenlevoControls.PanelNC()
        Me.btnBottomLabelShift = New RenlevoControls.ButtonNC()
        Me.comboBottomLabel = New RenlevoControls.ComboBoxNC()
        Me.checkLOESS = New RenlevoControls.CheckBoxNC()
        Me.checkPoly = New RenlevoControls.CheckBoxNC()
        Me.checkCLLine = New RenlevoControls.CheckBoxNC()
        Me.checkPLLine = New RenlevoControls.CheckBoxNC()
        Me.checkResids = New RenlevoControls.CheckBoxNC()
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
        Me.checkBoxPlotHort = New RenlevoControls.CheckBoxNC()
        Me.checkBoxPlotVert = New RenlevoControls.CheckBoxNC()
        Me.checkMajorGridX = New RenlevoControls.CheckBoxNC()
        Me.checkMinorGridX = New RenlevoControls.CheckBoxNC()
        Me.checkLine1Hort = New RenlevoControls.CheckBoxNC()
        Me.checkLine2Vert = New RenlevoControls.CheckBoxNC()
        Me.checkMajorGridY = New RenlevoControls.CheckBoxNC()
        Me.checkLine1Vert = New RenlevoControls.CheckBoxNC()
        Me.checkMinorGridY = New RenlevoControls.CheckBoxNC()
        Me.checkLine2Hort = New RenlevoControls.CheckBoxNC()
        Me.btnBottomAxisLabelFont = New RenlevoControls.ButtonNC()
        Me.panelNC11 = New RenlevoControls.PanelNC()
        Me.btnRightLabelShift = New RenlevoControls.ButtonNC()
        Me.comboRightLabel = New RenlevoControls.ComboBoxNC()
        Me.btnRightAxisLabelFont = New RenlevoControls.ButtonNC()
        Me.panel3 = New RenlevoControls.PanelNC()
        Me.btnRightAxisLine = New RenlevoControls.SplitButton()
        Me.btnTopAxisLine = New RenlevoControls.SplitButton()
        Me.panelNC34 = New RenlevoControls.PanelNC()
        Me.btnRightRefLabShift = New RenlevoControls.ButtonNC()
        Me.btnRightRefLabFont = New RenlevoControls.ButtonNC()
        Me.panelNC35 = New RenlevoControls.PanelNC()
        Me.btnTopRefLabShift = New RenlevoControls.ButtonNC()
        Me.btnTopRefLabFont = New RenlevoControls.ButtonNC()
        Me.btnRightMinorTick = New RenlevoControls.ButtonNC()
        Me.btnRightMajorTick = New RenlevoControls.ButtonNC()
        Me.btnBottomMinorTick = New RenlevoControls.ButtonNC()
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
        Me.comboTitleLeft1 = New RenlevoControls.ComboBoxNC()
        Me.btnTitleLeft1Font = New RenlevoControls.ButtonNC()
        Me.checkTitleLeft1 = New RenlevoControls.CheckBoxNC()
        Me.checkTitleLeft2 = New RenlevoControls.CheckBoxNC()
        Me.panel12 = New RenlevoControls.PanelNC()
        Me.headingUnderline14 = New RenlevoControls.HeadingUnderline()
        Me.label146 = New RenlevoControls.LabelNC()
        Me.label151 = New RenlevoControls.LabelNC()
        Me.label160 = New RenlevoControls.LabelNC()
        Me.label161 = New RenlevoControls.LabelNC()
        Me.spinBorderTop = New RenlevoControls.SpinBoxNC()
        Me.spinBorderBottom = New RenlevoControls.SpinBoxNC()
        Me.spinBorderRight = New RenlevoControls.SpinBoxNC()
        Me.spinBorderLeft = New RenlevoControls.SpinBoxNC()
        Me.tabButton12 = New RenlevoControls.ButtonOrange()
        Me.tabPage_12 = New System.Windows.Forms.TabPage()
        Me.tabPanel12 = New RenlevoControls.PanelLabelTop()
        Me.panelBlueBorder3 = New RenlevoControls.PanelBlueBorder()
        Me.panelNC40 = New RenlevoControls.PanelNC()
        Me.headingUnderline17 = New RenlevoControls.HeadingUnderline()
        Me.labelNC29 = New RenlevoControls.LabelNC()
        Me.labelNC30 = New RenlevoControls.LabelNC()
        Me.labelNC31 = New RenlevoControls.LabelNC()
        Me.labelNC34 = New RenlevoControls.LabelNC()
        Me.tsm22 = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsm23 = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsm24 = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsm25 = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsm26 = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsm27 = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsm28 = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsm29 = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsm210 = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsm211 = New System.Windows.Forms.ToolStripMenuItem()
        Me.spinLegendMarginLeft = New RenlevoControls.SpinBoxNC()
        Me.spinExNumGroups = New RenlevoControls.SpinBoxNC()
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
        Me.spinGLabelSymbolSizeI = New RenlevoControls.SpinBoxNC()
        Me.SpinBox1 = New RenlevoControls.SpinBoxNC()
        Me.Button1 = New RenlevoControls.ButtonNC()
        Me.Panel2 = New RenlevoControls.PanelNC()
        Me.HeadingUnderline1 = New RenlevoControls.HeadingUnderline()
        Me.TextBox1 = New RenlevoControls.TextBoxNC()
        Me.Label1 = New RenlevoControls.LabelNC()
        Me.TextBox2 = New RenlevoControls.TextBoxNC()
        Me.Label2 = New RenlevoControls.LabelNC()
        Me.TextBox3 = New RenlevoControls.TextBoxNC()
        Me.Label3 = New RenlevoControls.LabelNC()
        Me.TextBox4 = New RenlevoControls.TextBoxNC()
        Me.SplitButton1 = New RenlevoControls.SplitButton()
        Me.Button2 = New RenlevoControls.ButtonNC()
        Me.Label4 = New RenlevoControls.LabelNC()
        Me.Label5 = New RenlevoControls.LabelNC()
        Me.Label6 = New RenlevoControls.LabelNC()
        Me.Label7 = New RenlevoControls.LabelNC()
        Me.Label8 = New RenlevoControls.LabelNC()
        Me.Label9 = New RenlevoControls.LabelNC()
        Me.Label10 = New RenlevoControls.LabelNC()
        Me.Button3 = New RenlevoControls.ButtonNC()
        Me.Panel5 = New RenlevoControls.PanelNC()
        Me.Button4 = New RenlevoControls.ButtonNC()
        Me.TextBox5 = New RenlevoControls.TextBoxNC()
        Me.TextBox6 = New RenlevoControls.TextBoxNC()
        Me.TextBox7 = New RenlevoControls.TextBoxNC()
        Me.SpinBox2 = New RenlevoControls.SpinBoxNC()
        Me.Label11 = New RenlevoControls.LabelNC()
        Me.SpinBox3 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox4 = New RenlevoControls.SpinBoxNC()
        Me.Label12 = New RenlevoControls.LabelNC()
        Me.Button5 = New RenlevoControls.ButtonNC()
        Me.Panel6 = New RenlevoControls.PanelNC()
        Me.Label13 = New RenlevoControls.LabelNC()
        Me.TextBox8 = New RenlevoControls.TextBoxNC()
        Me.Label15 = New RenlevoControls.LabelNC()
        Me.TextBox9 = New RenlevoControls.TextBoxNC()
        Me.Label17 = New RenlevoControls.LabelNC()
        Me.Label18 = New RenlevoControls.LabelNC()
        Me.SplitButton2 = New RenlevoControls.SplitButton()
        Me.HeadingUnderline2 = New RenlevoControls.HeadingUnderline()
        Me.Label19 = New RenlevoControls.LabelNC()
        Me.TextBox10 = New RenlevoControls.TextBoxNC()
        Me.Button6 = New RenlevoControls.ButtonNC()
        Me.Button7 = New RenlevoControls.ButtonNC()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.Panel7 = New RenlevoControls.PanelNC()
        Me.HeadingUnderline3 = New RenlevoControls.HeadingUnderline()
        Me.Button8 = New RenlevoControls.ButtonNC()
        Me.CheckBox1 = New RenlevoControls.CheckBoxNC()
        Me.dropDownErrorYDirection = New RenlevoControls.ComboBoxNC()
        Me.panelYErrorBarFormat = New RenlevoControls.PanelNC()
        Me.panelXErrorBarFormat = New RenlevoControls.PanelNC()
        Me.comboErrorXConfLevel = New RenlevoControls.ComboBoxNC()
        Me.dropDownErrorXType = New RenlevoControls.ComboBoxNC()
        Me.comboErrorXMultiplier = New RenlevoControls.ComboBoxNC()
        Me.comboErrorYConfLevel = New RenlevoControls.ComboBoxNC()
        Me.dropDownErrorYType = New RenlevoControls.ComboBoxNC()
        Me.comboErrorYMultiplier = New RenlevoControls.ComboBoxNC()
        Me.labelYCenter = New RenlevoControls.LabelNC()
        Me.dropDownYCenterType = New RenlevoControls.ComboBoxNC()
        Me.labelXCenter = New RenlevoControls.LabelNC()
        Me.dropDownXCenterType = New RenlevoControls.ComboBoxNC()
        Me.btnRawDataSymbols = New RenlevoControls.ButtonNC()
        Me.checkShowRawDataSymbols = New RenlevoControls.CheckBoxNC()
        Me.dropDownRawDataLoc = New RenlevoControls.ComboBoxNC()
        Me.panelCenter = New RenlevoControls.PanelNC()
        Me.comboErrorXPercentileHigh = New RenlevoControls.ComboBoxNC()
        Me.comboErrorXPercentileLow = New RenlevoControls.ComboBoxNC()
        Me.comboErrorYPercentileHigh = New RenlevoControls.ComboBoxNC()
        Me.comboErrorYPercentileLow = New RenlevoControls.ComboBoxNC()
        Me.dropDownErrorYTypeMedian = New RenlevoControls.ComboBoxNC()
        Me.dropDownErrorXTypeMedian = New RenlevoControls.ComboBoxNC()
        Me.labelXPerc2 = New RenlevoControls.LabelNC()
        Me.labelXPerc1 = New RenlevoControls.LabelNC()
        Me.labelYPerc2 = New RenlevoControls.LabelNC()
        Me.labelYPerc1 = New RenlevoControls.LabelNC()
        Me.checkCombineGroups = New RenlevoControls.CheckBoxNC()
        Me.checkGLabelCustomLabel = New RenlevoControls.CheckBoxNC()
        Me.checkGLabelCustomFont = New RenlevoControls.CheckBoxNC()
        Me.checkGLabelCustomLayout = New RenlevoControls.CheckBoxNC()
        Me.label179 = New RenlevoControls.LabelNC()
        Me.label180 = New RenlevoControls.LabelNC()
        Me.spinGLabelSymbolSize = New RenlevoControls.SpinBoxNC()
        Me.headingUnderline39 = New RenlevoControls.HeadingUnderline()
        Me.label173 = New RenlevoControls.LabelNC()
        Me.dropDownGLabelColorSource = New RenlevoControls.ComboBoxNC()
        Me.panelNC75 = New RenlevoControls.PanelNC()
        Me.panelNC13 = New RenlevoControls.PanelNC()
        Me.checkTLabelCustomLayout = New RenlevoControls.CheckBoxNC()
        Me.checkTLabelCustomFont = New RenlevoControls.CheckBoxNC()
        Me.headingUnderline52 = New RenlevoControls.HeadingUnderline()
        Me.panel9 = New RenlevoControls.PanelNC()
        Me.label187 = New RenlevoControls.LabelNC()
        Me.headingUnderline56 = New RenlevoControls.HeadingUnderline()
        Me.panel10 = New RenlevoControls.PanelNC()
        Me.labelNC40 = New RenlevoControls.LabelNC()
        Me.dropDownTLabelWidthSource = New RenlevoControls.ComboBoxNC()
        Me.label191 = New RenlevoControls.LabelNC()
        Me.dropDownTLabelColorSource = New RenlevoControls.ComboBoxNC()
        Me.btnTLabelShift = New RenlevoControls.ButtonNC()
        Me.btnTLabelFont = New RenlevoControls.ButtonNC()
        Me.headingUnderline57 = New RenlevoControls.HeadingUnderline()
        Me.spinTLabelWidthI = New RenlevoControls.SpinBoxNC()
        Me.btnTLabelShiftI = New RenlevoControls.ButtonNC()
        Me.btnTLabelFontI = New RenlevoControls.ButtonNC()
        Me.spinTLabelLengthI = New RenlevoControls.SpinBoxNC()
        Me.checkTLabelCustomLength = New RenlevoControls.CheckBoxNC()
        Me.checkTLabelCustomWidth = New RenlevoControls.CheckBoxNC()
        Me.spinTLabelLength = New RenlevoControls.SpinBoxNC()
        Me.label178 = New RenlevoControls.LabelNC()
        Me.spinTLabelWidth = New RenlevoControls.SpinBoxNC()
        Me.panelNC76 = New RenlevoControls.PanelNC()
        Me.comboTrendLineLabel = New RenlevoControls.ComboBoxNC()
        Me.label185 = New RenlevoControls.LabelNC()
        Me.tabPage17 = New System.Windows.Forms.TabPage()
        Me.panelNC78 = New RenlevoControls.PanelNC()
        Me.tabPage18 = New System.Windows.Forms.TabPage()
        Me.panelNC82 = New RenlevoControls.PanelNC()
        Me.panelNC86 = New RenlevoControls.PanelNC()
        Me.panelNC85 = New RenlevoControls.PanelNC()
        Me.panelNC84 = New RenlevoControls.PanelNC()
        Me.panelNC90 = New RenlevoControls.PanelNC()
        Me.panelNC89 = New RenlevoControls.PanelNC()
        Me.panelNC88 = New RenlevoControls.PanelNC()
        Me.panelNC87 = New RenlevoControls.PanelNC()
        Me.panelNC91 = New RenlevoControls.PanelNC()
        Me.panelNC92 = New RenlevoControls.PanelNC()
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
        Me.panelNC79 = New RenlevoControls.PanelNC()
        Me.panelNC81 = New RenlevoControls.PanelNC()
        Me.panelNC83 = New RenlevoControls.PanelNC()
        Me.spinVLabelLengthI = New RenlevoControls.SpinBoxNC()
        Me.panelNC93 = New RenlevoControls.PanelNC()
        Me.spinVLabelWidthI = New RenlevoControls.SpinBoxNC()
        Me.panelNC94 = New RenlevoControls.PanelNC()
        Me.btnVLabelShiftI = New RenlevoControls.ButtonNC()
        Me.panelNC95 = New RenlevoControls.PanelNC()
        Me.btnVLabelFontI = New RenlevoControls.ButtonNC()
        Me.label186 = New RenlevoControls.LabelNC()
        Me.checkVLabCustomLength = New RenlevoControls.CheckBoxNC()
        Me.checkVLabCustomWidth = New RenlevoControls.CheckBoxNC()
        Me.checkVLabCustomLayout = New RenlevoControls.CheckBoxNC()
        Me.checkVLabCustomFont = New RenlevoControls.CheckBoxNC()
        Me.headingUnderline58 = New RenlevoControls.HeadingUnderline()
        Me.panel11 = New RenlevoControls.PanelNC()
        Me.panelNC96 = New RenlevoControls.PanelNC()
        Me.spinVLabelWidth = New RenlevoControls.SpinBoxNC()
        Me.label192 = New RenlevoControls.LabelNC()
        Me.spinVLabelLength = New RenlevoControls.SpinBoxNC()
        Me.label193 = New RenlevoControls.LabelNC()
        Me.labelNC54 = New RenlevoControls.LabelNC()
        Me.dropDownVLabelWidthSource = New RenlevoControls.ComboBoxNC()
        Me.headingUnderline59 = New RenlevoControls.HeadingUnderline()
        Me.panelNC98 = New RenlevoControls.PanelNC()
        Me.panelNC99 = New RenlevoControls.PanelNC()
        Me.panelNC102 = New RenlevoControls.PanelNC()
        Me.btnSLabelShiftI = New RenlevoControls.ButtonNC()
        Me.panelNC119 = New RenlevoControls.PanelNC()
        Me.btnSLabelFontI = New RenlevoControls.ButtonNC()
        Me.label205 = New RenlevoControls.LabelNC()
        Me.checkSLabCustomLayout = New RenlevoControls.CheckBoxNC()
        Me.checkSLabCustomFont = New RenlevoControls.CheckBoxNC()
        Me.headingUnderline62 = New RenlevoControls.HeadingUnderline()
        Me.panel14 = New RenlevoControls.PanelNC()
        Me.headingUnderline61 = New RenlevoControls.HeadingUnderline()
        Me.textBoxValueLineLabel = New RenlevoControls.TextBoxNC()
        Me.textBoxRefSymbolLabel = New RenlevoControls.TextBoxNC()
        Me.checkShowByGroups = New RenlevoControls.CheckBoxNC()
        Me.radio25 = New RenlevoControls.RadioButtonNC()
        Me.radio24 = New RenlevoControls.RadioButtonNC()
        Me.radio23 = New RenlevoControls.RadioButtonNC()
        Me.radio22 = New RenlevoControls.RadioButtonNC()
        Me.checkLegendSymbolDisplay = New RenlevoControls.CheckBoxNC()
        Me.spinLegendSpacingAfter = New RenlevoControls.SpinBoxNC()
        Me.labelNC58 = New RenlevoControls.LabelNC()
        Me.dropDownLegendEntryOrder = New RenlevoControls.ComboBoxNC()
        Me.checkLegendNewColGroup = New RenlevoControls.CheckBoxNC()
        Me.label231 = New RenlevoControls.LabelNC()
        Me.panelNC139 = New RenlevoControls.PanelNC()
        Me.checkLegendShowTitle2 = New RenlevoControls.CheckBoxNC()
        Me.panelNC101 = New RenlevoControls.PanelNC()
        Me.btnLegend2Shift = New RenlevoControls.ButtonNC()
        Me.comboLegend2 = New RenlevoControls.ComboBoxNC()
        Me.btnLegend2Font = New RenlevoControls.ButtonNC()
        Me.checkLegendShowTitle = New RenlevoControls.CheckBoxNC()
        Me.checkLegendNewColTrend = New RenlevoControls.CheckBoxNC()
        Me.panelNC141 = New RenlevoControls.PanelNC()
        Me.spinGLabVSpace = New RenlevoControls.SpinBoxNC()
        Me.checkLegendVSpaceGroup = New RenlevoControls.CheckBoxNC()
        Me.panelNC142 = New RenlevoControls.PanelNC()
        Me.spinTLabVSpace = New RenlevoControls.SpinBoxNC()
        Me.checkLegendVSpaceTrend = New RenlevoControls.CheckBoxNC()
        Me.panelNC143 = New RenlevoControls.PanelNC()
        Me.spinVLabVSpace = New RenlevoControls.SpinBoxNC()
        Me.checkLegendVSpaceValue = New RenlevoControls.CheckBoxNC()
        Me.panelNC144 = New RenlevoControls.PanelNC()
        Me.spinRLabVSpace = New RenlevoControls.SpinBoxNC()
        Me.checkLegendVSpaceRefSym = New RenlevoControls.CheckBoxNC()
        Me.label225 = New RenlevoControls.LabelNC()
        Me.spinLegendMargBetweenRows = New RenlevoControls.SpinBoxNC()
        Me.label174 = New RenlevoControls.LabelNC()
        Me.listBoxTrendLines = New System.Windows.Forms.CheckedListBox()
        Me.listBoxLegendExtraSymbols = New System.Windows.Forms.CheckedListBox()
        Me.listBoxLegendExtraLines = New System.Windows.Forms.CheckedListBox()
        Me.listBoxGroupLegend = New System.Windows.Forms.CheckedListBox()
        Me.panelNC97 = New RenlevoControls.PanelNC()
        Me.label177 = New RenlevoControls.LabelNC()
        Me.listBoxExtraLines = New System.Windows.Forms.CheckedListBox()
        Me.listBoxExtraSymbols = New System.Windows.Forms.CheckedListBox()
        Me.listBoxComment = New System.Windows.Forms.CheckedListBox()
        Me.panelNC72 = New RenlevoControls.PanelNC()
        Me.panelNC103 = New RenlevoControls.PanelNC()
        Me.textBoxLegendTitleGroup = New RenlevoControls.TextBoxNC()
        Me.checkLegendTitleGroup = New RenlevoControls.CheckBoxNC()
        Me.btnLegendTitleLayoutGroup = New RenlevoControls.ButtonNC()
        Me.btnLegendTitleFontGroup = New RenlevoControls.ButtonNC()
        Me.panelNC114 = New RenlevoControls.PanelNC()
        Me.btnLegendTitleLayoutTrend = New RenlevoControls.ButtonNC()
        Me.btnLegendTitleFontTrend = New RenlevoControls.ButtonNC()
        Me.textBoxLegendTitleTrend = New RenlevoControls.TextBoxNC()
        Me.checkLegendTitleTrend = New RenlevoControls.CheckBoxNC()
        Me.panelNC118 = New RenlevoControls.PanelNC()
        Me.btnLegendTitleLayoutValue = New RenlevoControls.ButtonNC()
        Me.btnLegendTitleFontValue = New RenlevoControls.ButtonNC()
        Me.textBoxLegendTitleValue = New RenlevoControls.TextBoxNC()
        Me.checkLegendTitleValue = New RenlevoControls.CheckBoxNC()
        Me.panelNC130 = New RenlevoControls.PanelNC()
        Me.btnLegendTitleLayoutRefSym = New RenlevoControls.ButtonNC()
        Me.btnLegendTitleFontRefSym = New RenlevoControls.ButtonNC()
        Me.textBoxLegendTitleRefSym = New RenlevoControls.TextBoxNC()
        Me.checkLegendTitleRefSym = New RenlevoControls.CheckBoxNC()
        Me.btnDataTicksBottom = New RenlevoControls.ButtonNC()
        Me.btnDataTicksRight = New RenlevoControls.ButtonNC()
        Me.panelNC145 = New RenlevoControls.PanelNC()
        Me.panelNC146 = New RenlevoControls.PanelNC()
        Me.panelNC132 = New RenlevoControls.PanelNC()
        Me.panelNC138 = New RenlevoControls.PanelNC()
        Me.panelNC147 = New RenlevoControls.PanelNC()
        Me.panelNC150 = New RenlevoControls.PanelNC()
        Me.panelNC149 = New RenlevoControls.PanelNC()
        Me.panelNC148 = New RenlevoControls.PanelNC()
        Me.btnDataRefLinesBottom = New RenlevoControls.ButtonNC()
        Me.btnDataRefLinesRight = New RenlevoControls.ButtonNC()
        Me.btnDataRefLinesTop = New RenlevoControls.ButtonNC()
        Me.btnDataRefLinesLeft = New RenlevoControls.ButtonNC()
        Me.panelNC55 = New RenlevoControls.PanelNC()
        Me.btnDataBarsBottom = New RenlevoControls.ButtonNC()
        Me.panelNC56 = New RenlevoControls.PanelNC()
        Me.btnDataBarsTop = New RenlevoControls.ButtonNC()
        Me.panelNC151 = New RenlevoControls.PanelNC()
        Me.btnDataBarsLeft = New RenlevoControls.ButtonNC()
        Me.panelNC152 = New RenlevoControls.PanelNC()
        Me.btnDataBarsRight = New RenlevoControls.ButtonNC()
        Me.btnBoxPlotVert = New RenlevoControls.ButtonNC()
        Me.btnBoxPlotHort = New RenlevoControls.ButtonNC()
        Me.btnDotPlotHort = New RenlevoControls.ButtonNC()
        Me.btnDotPlotVert = New RenlevoControls.ButtonNC()
        Me.panel19 = New RenlevoControls.PanelNC()
        Me.headingBorderPlotY = New RenlevoControls.HeadingUnderline()
        Me.btnHistoHort = New RenlevoControls.ButtonNC()
        Me.checkHistoVert = New RenlevoControls.CheckBoxNC()
        Me.checkHistoHort = New RenlevoControls.CheckBoxNC()
        Me.btnHistoVert = New RenlevoControls.ButtonNC()
        Me.panelNC12 = New RenlevoControls.PanelNC()
        Me.panelNC6 = New RenlevoControls.PanelNC()
        Me.panelNC58 = New RenlevoControls.PanelNC()
        Me.panelNC57 = New RenlevoControls.PanelNC()
        Me.panelNC60 = New RenlevoControls.PanelNC()
        Me.panelNC59 = New RenlevoControls.PanelNC()
        Me.panelNC155 = New RenlevoControls.PanelNC()
        Me.btnDTraceHort = New RenlevoControls.ButtonNC()
        Me.panelNC156 = New RenlevoControls.PanelNC()
        Me.btnDTraceVert = New RenlevoControls.ButtonNC()
        Me.checkDTraceVert = New RenlevoControls.CheckBoxNC()
        Me.checkDTraceHort = New RenlevoControls.CheckBoxNC()
        Me.panel21 = New RenlevoControls.PanelNC()
        Me.headingBorderPlotX = New RenlevoControls.HeadingUnderline()
        Me.btnOrderDownVert = New RenlevoControls.ButtonNC()
        Me.btnOrderUpVert = New RenlevoControls.ButtonNC()
        Me.listBoxBorderOrderVert = New RenlevoControls.ListBoxNC()
        Me.label37 = New RenlevoControls.LabelNC()
        Me.PanelFormBack1 = New RenlevoControls.PanelFormBack()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.SplitContainer2 = New System.Windows.Forms.SplitContainer()
        Me.PanelBlueBorder1 = New RenlevoControls.PanelBlueBorder()
        Me.TabButtonsPanel = New RenlevoControls.PanelNC()
        Me.PanelBlueBorder2 = New RenlevoControls.PanelBlueBorder()
        Me.PanelButtons = New RenlevoControls.PanelNC()
        Me.BtnCancel = New RenlevoControls.ButtonNC()
        Me.BtnOk = New RenlevoControls.ButtonNC()
        Me.TabButton7 = New RenlevoControls.ButtonOrange()
        Me.TabButton10 = New RenlevoControls.ButtonOrange()
        Me.TabButton5 = New RenlevoControls.ButtonOrange()
        Me.TabButton4 = New RenlevoControls.ButtonOrange()
        Me.TabButton6 = New RenlevoControls.ButtonOrange()
        Me.TabButton8 = New RenlevoControls.ButtonOrange()
        Me.TabButton9 = New RenlevoControls.ButtonOrange()
        Me.TabButton3 = New RenlevoControls.ButtonOrange()
        Me.TabButton1 = New RenlevoControls.ButtonOrange()
        Me.TabButton2 = New RenlevoControls.ButtonOrange()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage_1 = New System.Windows.Forms.TabPage()
        Me.TabPanel1 = New RenlevoControls.PanelLabelTop()
        Me.TabPage_2 = New System.Windows.Forms.TabPage()
        Me.TabPanel2 = New RenlevoControls.PanelLabelTop()
        Me.TabPage_4 = New System.Windows.Forms.TabPage()
        Me.TabPanel4 = New RenlevoControls.PanelLabelTop()
        Me.TabPage_6 = New System.Windows.Forms.TabPage()
        Me.TabPanel6 = New RenlevoControls.PanelLabelTop()
        Me.TabPage_7 = New System.Windows.Forms.TabPage()
        Me.TabPanel7 = New RenlevoControls.PanelLabelTop()
        Me.TabPage_8 = New System.Windows.Forms.TabPage()
        Me.TabPanel8 = New RenlevoControls.PanelLabelTop()
        Me.TabPage_9 = New System.Windows.Forms.TabPage()
        Me.TabPanel9 = New RenlevoControls.PanelLabelTop()
        Me.TabPage_10 = New System.Windows.Forms.TabPage()
        Me.TabPanel10 = New RenlevoControls.PanelLabelTop()
        Me.TabPage_11 = New System.Windows.Forms.TabPage()
        Me.TabPanel11 = New RenlevoControls.PanelLabelTop()
        Me.Panel4 = New RenlevoControls.PanelNC()
        Me.Panel15 = New RenlevoControls.PanelNC()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me._components)
        Me.PanelSunflowers = New RenlevoControls.PanelNC()
        Me.Label190 = New RenlevoControls.LabelNC()
        Me.Label196 = New RenlevoControls.LabelNC()
        Me.Label197 = New RenlevoControls.LabelNC()
        Me.Label199 = New RenlevoControls.LabelNC()
        Me.CheckSunflowers = New RenlevoControls.CheckBoxNC()
        Me.CheckLinRegYXLine = New RenlevoControls.CheckBoxNC()
        Me.CheckConnect = New RenlevoControls.CheckBoxNC()
        Me.CheckSpline = New RenlevoControls.CheckBoxNC()
        Me.CheckMedSmooth = New RenlevoControls.CheckBoxNC()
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
        Me.TabPanel_1 = New RenlevoControls.PanelLabelTop()
        Me.TabPanel_2 = New RenlevoControls.PanelLabelTop()
        Me.TabPanel_4 = New RenlevoControls.PanelLabelTop()
        Me.TabPanel_6 = New RenlevoControls.PanelLabelTop()
        Me.TabPanel_7 = New RenlevoControls.PanelLabelTop()
        Me.TabPanel_8 = New RenlevoControls.PanelLabelTop()
        Me.TabPanel_9 = New RenlevoControls.PanelLabelTop()
        Me.TabPanel_10 = New RenlevoControls.PanelLabelTop()
        Me.TabPanel_11 = New RenlevoControls.PanelLabelTop()
        Me.Panel_Sunflowers = New RenlevoControls.PanelNC()
        Me.Check_Sunflowers = New RenlevoControls.CheckBoxNC()
        Me.Check_LinRegYXLine = New RenlevoControls.CheckBoxNC()
        Me.Check_Connect = New RenlevoControls.CheckBoxNC()
        Me.Check_Spline = New RenlevoControls.CheckBoxNC()
        Me.Check_MedSmooth = New RenlevoControls.CheckBoxNC()
        Me.Check_LOESS = New RenlevoControls.CheckBoxNC()
        Me.Check_Poly = New RenlevoControls.CheckBoxNC()
        Me.Check_CLLine = New RenlevoControls.CheckBoxNC()
        Me.Check_PLLine = New RenlevoControls.CheckBoxNC()
        Me.Check_Resids = New RenlevoControls.CheckBoxNC()
        Me.PanelBlueTop1 = New RenlevoControls.PanelBlueTop()
        Me.HeadingLine3 = New RenlevoControls.HeadingLine()
        Me.HeadingUnderline27 = New RenlevoControls.HeadingUnderline()
        Me.HeadingUnderline28 = New RenlevoControls.HeadingUnderline()
        Me.ComboBoxNC4 = New RenlevoControls.ComboBoxNC()
        Me.ComboBoxNC5 = New RenlevoControls.ComboBoxNC()
        Me.Panel33 = New RenlevoControls.PanelNC()
        Me.CheckBox2 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox3 = New RenlevoControls.CheckBoxNC()
        Me.ComboBoxNC6 = New RenlevoControls.ComboBoxNC()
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
        Me.Check_BoxPlotHort = New RenlevoControls.CheckBoxNC()
        Me.Check_BoxPlotVert = New RenlevoControls.CheckBoxNC()
        Me.Check_MajorGridX = New RenlevoControls.CheckBoxNC()
        Me.Check_MinorGridX = New RenlevoControls.CheckBoxNC()
        Me.Check_Line1Hort = New RenlevoControls.CheckBoxNC()
        Me.Check_Line2Vert = New RenlevoControls.CheckBoxNC()
        Me.Check_MajorGridY = New RenlevoControls.CheckBoxNC()
        Me.Check_Line1Vert = New RenlevoControls.CheckBoxNC()
        Me.Check_MinorGridY = New RenlevoControls.CheckBoxNC()
        Me.Check_Line2Hort = New RenlevoControls.CheckBoxNC()
        Me.Check_DataBarsLeft = New RenlevoControls.CheckBoxNC()
        Me.Check_DataBarsRight = New RenlevoControls.CheckBoxNC()
        Me.Check_DataBarsTop = New RenlevoControls.CheckBoxNC()
        Me.Check_DataBarsBottom = New RenlevoControls.CheckBoxNC()
        Me.Check_DataTicksLeft = New RenlevoControls.CheckBoxNC()
        Me.Check_DataLinesLeft = New RenlevoControls.CheckBoxNC()
        Me.Check_DataLinesTop = New RenlevoControls.CheckBoxNC()
        Me.Check_DotPlotHort = New RenlevoControls.CheckBoxNC()
        Me.Check_DotPlotVert = New RenlevoControls.CheckBoxNC()
        Me.Check_HMean = New RenlevoControls.CheckBoxNC()
        Me.Check_VMean = New RenlevoControls.CheckBoxNC()
        Me.Check_DataLinesRight = New RenlevoControls.CheckBoxNC()
        Me.Check_DataLinesBottom = New RenlevoControls.CheckBoxNC()
        Me.Btn_LeftAxisLabelFont = New RenlevoControls.ButtonNC()
        Me.Combo_LeftLabel = New RenlevoControls.ComboBoxNC()
        Me.Btn_TopAxisLabelFont = New RenlevoControls.ButtonNC()
        Me.Combo_TopLabel = New RenlevoControls.ComboBoxNC()
        Me.Check_BottomLabel = New RenlevoControls.CheckBoxNC()
        Me.Check_RightLabel = New RenlevoControls.CheckBoxNC()
        Me.Check_LeftLabel = New RenlevoControls.CheckBoxNC()
        Me.Check_RightLine = New RenlevoControls.CheckBoxNC()
        Me.Check_LeftLine = New RenlevoControls.CheckBoxNC()
        Me.Btn_TopMinorTick = New RenlevoControls.ButtonNC()
        Me.Btn_TopMajorTick = New RenlevoControls.ButtonNC()
        Me.Btn_LeftMajorTick = New RenlevoControls.ButtonNC()
        Me.Btn_LeftMinorTick = New RenlevoControls.ButtonNC()
        Me.Btn_LeftRefLabFont = New RenlevoControls.ButtonNC()
        Me.Btn_BottomRefLabFont = New RenlevoControls.ButtonNC()
        Me.Btn_DataTicksTop = New RenlevoControls.ButtonNC()
        Me.Check_DataTicksTop = New RenlevoControls.CheckBoxNC()
        Me.Btn_DataTicksLeft = New RenlevoControls.ButtonNC()
        Me.Check_DataTicksRight = New RenlevoControls.CheckBoxNC()
        Me.Check_DataTicksBottom = New RenlevoControls.CheckBoxNC()
        Me.TabButton_11 = New RenlevoControls.ButtonOrange()
        Me.TabPanel_5 = New RenlevoControls.PanelLabelTop()
        Me.TabPanel_3 = New RenlevoControls.PanelLabelTop()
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
        Me.Check_MinorTicksBottom = New RenlevoControls.CheckBoxNC()
        Me.Check_MinorTicksTop = New RenlevoControls.CheckBoxNC()
        Me.Check_TopLabel = New RenlevoControls.CheckBoxNC()
        Me.Btn_LeftAxisLine = New RenlevoControls.SplitButton()
        Me.Btn_BottomAxisLine = New RenlevoControls.SplitButton()
        Me.Btn_Line2Vert = New RenlevoControls.SplitButton()
        Me.Btn_Line1Vert = New RenlevoControls.SplitButton()
        Me.Btn_GridMinorV = New RenlevoControls.SplitButton()
        Me.Btn_GridMajorV = New RenlevoControls.SplitButton()
        Me.Btn_Line2Hort = New RenlevoControls.SplitButton()
        Me.Btn_Line1Hort = New RenlevoControls.SplitButton()
        Me.Btn_GridMinorH = New RenlevoControls.SplitButton()
        Me.Btn_GridMajorH = New RenlevoControls.SplitButton()
        Me.Btn_LinRegYXLineFmt = New RenlevoControls.ButtonNC()
        Me.Btn_HMean = New RenlevoControls.ButtonNC()
        Me.Btn_VMean = New RenlevoControls.ButtonNC()
        Me.Btn_Connect = New RenlevoControls.ButtonNC()
        Me.Btn_Spline = New RenlevoControls.ButtonNC()
        Me.Btn_MedSmooth = New RenlevoControls.ButtonNC()
        Me.Btn_LOESS = New RenlevoControls.ButtonNC()
        Me.Btn_PolyLine = New RenlevoControls.ButtonNC()
        Me.Btn_CLLineFmt = New RenlevoControls.ButtonNC()
        Me.Btn_PLLineFmt = New RenlevoControls.ButtonNC()
        Me.Btn_ResidsFmt = New RenlevoControls.ButtonNC()
        Me.Heading_LinReg = New RenlevoControls.HeadingUnderline()
        Me.Btn_TopLabelShift = New RenlevoControls.ButtonNC()
        Me.Btn_LeftLabelShift = New RenlevoControls.ButtonNC()
        Me.Btn_TitleBottom2Shift = New RenlevoControls.ButtonNC()
        Me.Btn_TitleTop1Shift = New RenlevoControls.ButtonNC()
        Me.Btn_TitleBottom1Shift = New RenlevoControls.ButtonNC()
        Me.Btn_TitleTop2Shift = New RenlevoControls.ButtonNC()
        Me.Btn_LeftRefLabShift = New RenlevoControls.ButtonNC()
        Me.Btn_BottomRefLabShift = New RenlevoControls.ButtonNC()
        Me.Btn_LegendShift = New RenlevoControls.ButtonNC()
        Me.Btn_BottomLabelShift = New RenlevoControls.ButtonNC()
        Me.Combo_BottomLabel = New RenlevoControls.ComboBoxNC()
        Me.Btn_BottomAxisLabelFont = New RenlevoControls.ButtonNC()
        Me.Btn_RightLabelShift = New RenlevoControls.ButtonNC()
        Me.Combo_RightLabel = New RenlevoControls.ComboBoxNC()
        Me.Btn_RightAxisLabelFont = New RenlevoControls.ButtonNC()
        Me.Btn_RightAxisLine = New RenlevoControls.SplitButton()
        Me.Btn_TopAxisLine = New RenlevoControls.SplitButton()
        Me.Btn_RightRefLabShift = New RenlevoControls.ButtonNC()
        Me.Btn_RightRefLabFont = New RenlevoControls.ButtonNC()
        Me.Btn_TopRefLabShift = New RenlevoControls.ButtonNC()
        Me.Btn_TopRefLabFont = New RenlevoControls.ButtonNC()
        Me.Btn_RightMinorTick = New RenlevoControls.ButtonNC()
        Me.Btn_RightMajorTick = New RenlevoControls.ButtonNC()
        Me.Btn_BottomMinorTick = New RenlevoControls.ButtonNC()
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
        Me.Spin_BorderTop = New RenlevoControls.SpinBoxNC()
        Me.Spin_BorderBottom = New RenlevoControls.SpinBoxNC()
        Me.Spin_BorderRight = New RenlevoControls.SpinBoxNC()
        Me.Spin_BorderLeft = New RenlevoControls.SpinBoxNC()
        Me.TabButton_12 = New RenlevoControls.ButtonOrange()
        Me.TabPanel_12 = New RenlevoControls.PanelLabelTop()
        Me.PanelNC10 = New RenlevoControls.PanelNC()
        Me.HeadingUnderline12 = New RenlevoControls.HeadingUnderline()
        Me.LabelNC6 = New RenlevoControls.LabelNC()
        Me.PanelNC37 = New RenlevoControls.PanelNC()
        Me.PanelNC32 = New RenlevoControls.PanelNC()
        Me.PanelNC31 = New RenlevoControls.PanelNC()
        Me.PanelNC28 = New RenlevoControls.PanelNC()
        Me.PanelNC15 = New RenlevoControls.PanelNC()
        Me.PanelNC8 = New RenlevoControls.PanelNC()
        Me.PanelNC39 = New RenlevoControls.PanelNC()
        Me.PanelNC38 = New RenlevoControls.PanelNC()
        Me.PanelNC36 = New RenlevoControls.PanelNC()
        Me.PanelNC26 = New RenlevoControls.PanelNC()
        Me.PanelNC25 = New RenlevoControls.PanelNC()
        Me.PanelNC14 = New RenlevoControls.PanelNC()
        Me.PanelNC44 = New RenlevoControls.PanelNC()
        Me.PanelNC42 = New RenlevoControls.PanelNC()
        Me.PanelNC47 = New RenlevoControls.PanelNC()
        Me.PanelNC46 = New RenlevoControls.PanelNC()
        Me.PanelNC52 = New RenlevoControls.PanelNC()
        Me.PanelNC51 = New RenlevoControls.PanelNC()
        Me.PanelNC50 = New RenlevoControls.PanelNC()
        Me.PanelNC49 = New RenlevoControls.PanelNC()
        Me.PanelNC54 = New RenlevoControls.PanelNC()
        Me.PanelNC53 = New RenlevoControls.PanelNC()
        Me.PanelNC61 = New RenlevoControls.PanelNC()
        Me.PanelNC62 = New RenlevoControls.PanelNC()
        Me.PanelNC65 = New RenlevoControls.PanelNC()
        Me.PanelNC64 = New RenlevoControls.PanelNC()
        Me.PanelNC63 = New RenlevoControls.PanelNC()
        Me.TabButton_15 = New RenlevoControls.ButtonOrange()
        Me.TabButton_14 = New RenlevoControls.ButtonOrange()
        Me.TabButton_13 = New RenlevoControls.ButtonOrange()
        Me.TabPage_13 = New System.Windows.Forms.TabPage()
        Me.TabPage_14 = New System.Windows.Forms.TabPage()
        Me.TabPage_15 = New System.Windows.Forms.TabPage()
        Me.TabPanel_13 = New RenlevoControls.PanelLabelTop()
        Me.TabPanel_14 = New RenlevoControls.PanelLabelTop()
        Me.TabPanel_15 = New RenlevoControls.PanelLabelTop()
        Me.PanelNC2 = New RenlevoControls.PanelNC()
        Me.HeadingUnderline5 = New RenlevoControls.HeadingUnderline()
        Me.PanelNC3 = New RenlevoControls.PanelNC()
        Me.HeadingUnderline15 = New RenlevoControls.HeadingUnderline()
        Me.PanelNC23 = New RenlevoControls.PanelNC()
        Me.HeadingUnderline19 = New RenlevoControls.HeadingUnderline()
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
        Me.TabButton_16 = New RenlevoControls.ButtonOrange()
        Me.TabPage_16 = New System.Windows.Forms.TabPage()
        Me.TabPanel_16 = New RenlevoControls.PanelLabelTop()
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
        Me.Label167 = New RenlevoControls.LabelNC()
        Me.Spin_ExNumGroups = New RenlevoControls.SpinBoxNC()
        Me.HeadingUnderline50 = New RenlevoControls.HeadingUnderline()
        Me.Label169 = New RenlevoControls.LabelNC()
        Me.Panel8 = New RenlevoControls.PanelNC()
        Me.HeadingUnderline51 = New RenlevoControls.HeadingUnderline()
        Me.TabControlNC1 = New RenlevoControls.TabControlNC()
        Me.TabPage4 = New System.Windows.Forms.TabPage()
        Me.TabPage8 = New System.Windows.Forms.TabPage()
        Me.PanelNC1 = New RenlevoControls.PanelNC()
        Me.PanelNC111 = New RenlevoControls.PanelNC()
        Me.TabPage9 = New System.Windows.Forms.TabPage()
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
        Me.HeadingUnderline38 = New RenlevoControls.HeadingUnderline()
        Me.Btn_GLabelShift = New RenlevoControls.ButtonNC()
        Me.Check_GLabelCustomLabel = New RenlevoControls.CheckBoxNC()
        Me.Check_GLabelCustomFont = New RenlevoControls.CheckBoxNC()
        Me.Check_GLabelCustomLayout = New RenlevoControls.CheckBoxNC()
        Me.Spin_GLabelSymbolSize = New RenlevoControls.SpinBoxNC()
        Me.DropDown_GLabelColorSource = New RenlevoControls.ComboBoxNC()
        Me.Check_TLabelCustomLayout = New RenlevoControls.CheckBoxNC()
        Me.Check_TLabelCustomFont = New RenlevoControls.CheckBoxNC()
        Me.DropDown_TLabelWidthSource = New RenlevoControls.ComboBoxNC()
        Me.DropDown_TLabelColorSource = New RenlevoControls.ComboBoxNC()
        Me.Btn_TLabelShift = New RenlevoControls.ButtonNC()
        Me.Btn_TLabelFont = New RenlevoControls.ButtonNC()
        Me.Spin_TLabelWidthI = New RenlevoControls.SpinBoxNC()
        Me.Btn_TLabelShiftI = New RenlevoControls.ButtonNC()
        Me.Btn_TLabelFontI = New RenlevoControls.ButtonNC()
        Me.Spin_TLabelLengthI = New RenlevoControls.SpinBoxNC()
        Me.Check_TLabelCustomLength = New RenlevoControls.CheckBoxNC()
        Me.Check_TLabelCustomWidth = New RenlevoControls.CheckBoxNC()
        Me.Spin_TLabelLength = New RenlevoControls.SpinBoxNC()
        Me.Spin_TLabelWidth = New RenlevoControls.SpinBoxNC()
        Me.Combo_TrendLineLabel = New RenlevoControls.ComboBoxNC()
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
        Me.Check_SLabCustomLayout = New RenlevoControls.CheckBoxNC()
        Me.Check_SLabCustomFont = New RenlevoControls.CheckBoxNC()
        Me.TextBox_ValueLineLabel = New RenlevoControls.TextBoxNC()
        Me.TextBox_RefSymbolLabel = New RenlevoControls.TextBoxNC()
        Me.Check_ShowByGroups = New RenlevoControls.CheckBoxNC()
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
        Me.Check_LegendShowGroups = New RenlevoControls.CheckBoxNC()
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
        Me.DropDown_TLabelShowSymbols = New RenlevoControls.ComboBoxNC()
        Me.Label204 = New RenlevoControls.LabelNC()
        Me.PanelNC100 = New RenlevoControls.PanelNC()
        Me.DropDown_LegendLabelOrder = New RenlevoControls.ComboBoxNC()
        Me.TextBox_LegendSeparator = New RenlevoControls.TextBoxNC()
        Me.Label223 = New RenlevoControls.LabelNC()
        Me.DropDown_NumLegendColumns = New RenlevoControls.ComboBoxNC()
        Me.Label230 = New RenlevoControls.LabelNC()
        Me.DropDown_LegendEntryOrder = New RenlevoControls.ComboBoxNC()
        Me.Check_LegendNewColGroup = New RenlevoControls.CheckBoxNC()
        Me.Check_LegendShowTitle2 = New RenlevoControls.CheckBoxNC()
        Me.Btn_Legend2Shift = New RenlevoControls.ButtonNC()
        Me.Combo_Legend2 = New RenlevoControls.ComboBoxNC()
        Me.Btn_Legend2Font = New RenlevoControls.ButtonNC()
        Me.Check_LegendShowTitle = New RenlevoControls.CheckBoxNC()
        Me.Check_LegendNewColTrend = New RenlevoControls.CheckBoxNC()
        Me.Spin_GLabVSpace = New RenlevoControls.SpinBoxNC()
        Me.Check_LegendVSpaceGroup = New RenlevoControls.CheckBoxNC()
        Me.Spin_TLabVSpace = New RenlevoControls.SpinBoxNC()
        Me.Check_LegendVSpaceTrend = New RenlevoControls.CheckBoxNC()
        Me.Spin_VLabVSpace = New RenlevoControls.SpinBoxNC()
        Me.Check_LegendVSpaceValue = New RenlevoControls.CheckBoxNC()
        Me.Spin_RLabVSpace = New RenlevoControls.SpinBoxNC()
        Me.Check_LegendVSpaceRefSym = New RenlevoControls.CheckBoxNC()
        Me.Spin_LegendMargBetweenRows = New RenlevoControls.SpinBoxNC()
        Me.ListBox_TrendLines = New System.Windows.Forms.CheckedListBox()
        Me.ListBox_LegendExtraSymbols = New System.Windows.Forms.CheckedListBox()
        Me.ListBox_LegendExtraLines = New System.Windows.Forms.CheckedListBox()
        Me.ListBox_GroupLegend = New System.Windows.Forms.CheckedListBox()
        Me.ListBox_ExtraLines = New System.Windows.Forms.CheckedListBox()
        Me.ListBox_ExtraSymbols = New System.Windows.Forms.CheckedListBox()
        Me.ListBox_Comment = New System.Windows.Forms.CheckedListBox()
        Me.TextBox_LegendTitleGroup = New RenlevoControls.TextBoxNC()
        Me.Check_LegendTitleGroup = New RenlevoControls.CheckBoxNC()
        Me.Btn_LegendTitleLayoutGroup = New RenlevoControls.ButtonNC()
        Me.Btn_LegendTitleFontGroup = New RenlevoControls.ButtonNC()
        Me.Btn_LegendTitleLayoutTrend = New RenlevoControls.ButtonNC()
        Me.Btn_LegendTitleFontTrend = New RenlevoControls.ButtonNC()
        Me.TextBox_LegendTitleTrend = New RenlevoControls.TextBoxNC()
        Me.Check_LegendTitleTrend = New RenlevoControls.CheckBoxNC()
        Me.Btn_LegendTitleLayoutValue = New RenlevoControls.ButtonNC()
        Me.Btn_LegendTitleFontValue = New RenlevoControls.ButtonNC()
        Me.TextBox_LegendTitleValue = New RenlevoControls.TextBoxNC()
        Me.Check_LegendTitleValue = New RenlevoControls.CheckBoxNC()
        Me.Btn_LegendTitleLayoutRefSym = New RenlevoControls.ButtonNC()
        Me.Btn_LegendTitleFontRefSym = New RenlevoControls.ButtonNC()
        Me.TextBox_LegendTitleRefSym = New RenlevoControls.TextBoxNC()
        Me.Check_LegendTitleRefSym = New RenlevoControls.CheckBoxNC()
        Me.Btn_DataTicksBottom = New RenlevoControls.ButtonNC()
        Me.Btn_DataTicksRight = New RenlevoControls.ButtonNC()
        Me.Btn_DataRefLinesBottom = New RenlevoControls.ButtonNC()
        Me.Btn_DataRefLinesRight = New RenlevoControls.ButtonNC()
        Me.Btn_DataRefLinesTop = New RenlevoControls.ButtonNC()
        Me.Btn_DataRefLinesLeft = New RenlevoControls.ButtonNC()
        Me.Btn_DataBarsBottom = New RenlevoControls.ButtonNC()
        Me.Btn_DataBarsTop = New RenlevoControls.ButtonNC()
        Me.Btn_DataBarsLeft = New RenlevoControls.ButtonNC()
        Me.Btn_DataBarsRight = New RenlevoControls.ButtonNC()
        Me.Btn_BoxPlotVert = New RenlevoControls.ButtonNC()
        Me.Btn_BoxPlotHort = New RenlevoControls.ButtonNC()
        Me.Btn_DotPlotHort = New RenlevoControls.ButtonNC()
        Me.Btn_DotPlotVert = New RenlevoControls.ButtonNC()
        Me.Heading_BorderPlotY = New RenlevoControls.HeadingUnderline()
        Me.Btn_HistoHort = New RenlevoControls.ButtonNC()
        Me.Check_HistoVert = New RenlevoControls.CheckBoxNC()
        Me.Check_HistoHort = New RenlevoControls.CheckBoxNC()
        Me.Btn_HistoVert = New RenlevoControls.ButtonNC()
        Me.Btn_DTraceHort = New RenlevoControls.ButtonNC()
        Me.Btn_DTraceVert = New RenlevoControls.ButtonNC()
        Me.Check_DTraceVert = New RenlevoControls.CheckBoxNC()
        Me.Check_DTraceHort = New RenlevoControls.CheckBoxNC()
        Me.Heading_BorderPlotX = New RenlevoControls.HeadingUnderline()
        Me.Btn_OrderDownVert = New RenlevoControls.ButtonNC()
        Me.Btn_OrderUpVert = New RenlevoControls.ButtonNC()
        Me.ListBox_BorderOrderVert = New RenlevoControls.ListBoxNC()
        Me.LabelNC37 = New RenlevoControls.LabelNC()
        Me.LabelNC39 = New RenlevoControls.LabelNC()
        Me.Btn_OrderDownHort = New RenlevoControls.ButtonNC()
        Me.Btn_OrderUpHort = New RenlevoControls.ButtonNC()
        Me.ListBox_BorderOrderHort = New RenlevoControls.ListBoxNC()
        Me.Btn_PetalLine = New RenlevoControls.SplitButton()
        Me.Spin_SunXBins = New RenlevoControls.SpinBoxNC()
        Me.Spin_SunYBins = New RenlevoControls.SpinBoxNC()
        Me.Spin_SunMaxPetals = New RenlevoControls.SpinBoxNC()
        Me.Spin_SunZBins = New RenlevoControls.SpinBoxNC()
        Me.Check_ShowSymbols = New RenlevoControls.CheckBoxNC()
        Me.Btn_NumberMajorTicksX = New RenlevoControls.ButtonNC()
        Me.Btn_NumberMajorTicksY = New RenlevoControls.ButtonNC()
        Me.Btn_ExtendYAxis = New RenlevoControls.ButtonNC()
        Me.Btn_ExtendXAxis = New RenlevoControls.ButtonNC()
        Me.Btn_NumberMinorTicksX = New RenlevoControls.ButtonNC()
        Me.DropDown_ScaleX = New RenlevoControls.ComboBoxNC()
        Me.DropDown_LogBaseX = New RenlevoControls.ComboBoxNC()
        Me.DropDown_LogFormatX = New RenlevoControls.ComboBoxNC()
        Me.DropDown_ScaleY = New RenlevoControls.ComboBoxNC()
        Me.DropDown_LogBaseY = New RenlevoControls.ComboBoxNC()
        Me.DropDown_LogFormatY = New RenlevoControls.ComboBoxNC()
        Me.Btn_NumberMinorTicksY = New RenlevoControls.ButtonNC()
        Me.Btn_LegendOrderDown = New RenlevoControls.ButtonNC()
        Me.Btn_LegendOrderUp = New RenlevoControls.ButtonNC()
        Me.Btn_LegendEntryOrderDown = New RenlevoControls.ButtonNC()
        Me.Btn_LegendEntryOrderUp = New RenlevoControls.ButtonNC()
        Me.ListBox_LegendEntryOrder = New RenlevoControls.ListBoxNC()
        Me.Btn_DeleteLine = New RenlevoControls.ButtonNC()
        Me.Btn_DeleteSymbol = New RenlevoControls.ButtonNC()
        Me.Btn_DeleteComment = New RenlevoControls.ButtonNC()
        Me.Btn_PaintDown = New RenlevoControls.ButtonNC()
        Me.Btn_PaintUp = New RenlevoControls.ButtonNC()
        Me.ListBox_DrawOrder = New RenlevoControls.ListBoxNC()
        Me.Btn_PaintLast = New RenlevoControls.ButtonNC()
        Me.Btn_PaintFirst = New RenlevoControls.ButtonNC()
        Me.Combo_XAxisMax = New RenlevoControls.ComboBoxNC()
        Me.Combo_XAxisMin = New RenlevoControls.ComboBoxNC()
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
        Me.LabelNC23 = New RenlevoControls.LabelNC()
        Me.LabelNC22 = New RenlevoControls.LabelNC()
        Me.LabelNC24 = New RenlevoControls.LabelNC()
        Me.LabelNC27 = New RenlevoControls.LabelNC()
        Me.LabelNC25 = New RenlevoControls.LabelNC()
        Me.HeadingUnderline6 = New RenlevoControls.HeadingUnderline()
        Me.Check_ExXIntsOnly = New RenlevoControls.CheckBoxNC()
        Me.Check_ExYIntsOnly = New RenlevoControls.CheckBoxNC()
        Me.LabelNC32 = New RenlevoControls.LabelNC()
        Me.Spin_ExNumPoints = New RenlevoControls.SpinBoxNC()
        Me.LabelNC35 = New RenlevoControls.LabelNC()
        Me.Combo_ExXMax = New RenlevoControls.ComboBoxNC()
        Me.LabelNC36 = New RenlevoControls.LabelNC()
        Me.Combo_ExXMin = New RenlevoControls.ComboBoxNC()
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
        Me.PanelCurved_ExHide = New RenlevoControls.PanelCurvedNC()
        Me.Btn_ExHide = New RenlevoControls.ButtonNC()
        Me.PanelNC108 = New RenlevoControls.PanelNC()
        Me.PanelBlueBorder6 = New RenlevoControls.PanelBlueBorder()
        Me.PanelNC105 = New RenlevoControls.PanelNC()
        Me.Thread1 = New System.ComponentModel.BackgroundWorker()
        Me.Btn_Detach = New RenlevoControls.ButtonNC()
        Me.LabelNC61 = New RenlevoControls.LabelNC()
        Me.DropDown_ShowLegend = New RenlevoControls.ComboBoxNC()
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
        Me.Panel_Help = New RenlevoControls.PanelNC()
        Me.Menu_File_Cancel = New System.Windows.Forms.ToolStripMenuItem()
        Me.Btn_Help = New RenlevoControls.ButtonOrange()
        Me.Btn_Symbols = New RenlevoControls.ButtonNC()
        Me.Panel_Symbols = New RenlevoControls.PanelNC()
        Me.HeadingUnderline31 = New RenlevoControls.HeadingUnderline()
        Me.HeadingLine9 = New RenlevoControls.HeadingLine()
        Me.HeadingLine8 = New RenlevoControls.HeadingLine()
        Me.HeadingLine7 = New RenlevoControls.HeadingLine()
        Me.HeadingLine6 = New RenlevoControls.HeadingLine()
        Me.HeadingLine5 = New RenlevoControls.HeadingLine()
        Me.HeadingLine10 = New RenlevoControls.HeadingLine()
        Me.Btn_LeftRefLabFormat = New RenlevoControls.ButtonNC()
        Me.Btn_RightRefLabFormat = New RenlevoControls.ButtonNC()
        Me.Btn_TopRefLabFormat = New RenlevoControls.ButtonNC()
        Me.Btn_BottomRefLabFormat = New RenlevoControls.ButtonNC()
        Me.LabelNC62 = New RenlevoControls.LabelNC()
        Me.PanelNC113 = New RenlevoControls.PanelNC()
        Me.PanelNC117 = New RenlevoControls.PanelNC()
        Me.HeadingUnderline32 = New RenlevoControls.HeadingUnderline()
        Me.PanelNC121 = New RenlevoControls.PanelNC()
        Me.HeadingUnderline40 = New RenlevoControls.HeadingUnderline()
        Me.Btn_ConBandLineFmt = New RenlevoControls.ButtonNC()
        Me.Check_ConBandLine = New RenlevoControls.CheckBoxNC()
        Me.Btn_OrthReg = New RenlevoControls.ButtonNC()
        Me.Check_OrthReg = New RenlevoControls.CheckBoxNC()
        Me.Btn_LinRegXY = New RenlevoControls.ButtonNC()
        Me.Check_LinRegXY = New RenlevoControls.CheckBoxNC()
        Me.Btn_ProbEllipLineFmt = New RenlevoControls.ButtonNC()
        Me.Check_ProbEllipLine = New RenlevoControls.CheckBoxNC()
        Me.Btn_ProbEllipFillFmt = New RenlevoControls.ButtonNC()
        Me.Check_ProbEllipFill = New RenlevoControls.CheckBoxNC()
        Me.Btn_ConBandFillFmt = New RenlevoControls.ButtonNC()
        Me.Check_ConBandFill = New RenlevoControls.CheckBoxNC()
        Me.Btn_PLFillFmt = New RenlevoControls.ButtonNC()
        Me.Btn_CLFillFmt = New RenlevoControls.ButtonNC()
        Me.Check_CLFill = New RenlevoControls.CheckBoxNC()
        Me.Check_PLFill = New RenlevoControls.CheckBoxNC()
        Me.PanelNC22 = New RenlevoControls.PanelNC()
        Me.Heading_AltLinReg = New RenlevoControls.HeadingUnderline()
        Me.Spin_AlphaPL = New RenlevoControls.SpinBoxNC()
        Me.Spin_NumCalc = New RenlevoControls.SpinBoxNC()
        Me.Spin_AlphaCL = New RenlevoControls.SpinBoxNC()
        Me.Spin_AlphaConBand = New RenlevoControls.SpinBoxNC()
        Me.Spin_AlphaProbEllip = New RenlevoControls.SpinBoxNC()
        Me.LabelNC74 = New RenlevoControls.LabelNC()
        Me.Btn_RobRegQ = New RenlevoControls.ButtonNC()
        Me.Check_RobRegM = New RenlevoControls.CheckBoxNC()
        Me.Check_RobRegQ = New RenlevoControls.CheckBoxNC()
        Me.Btn_RobRegM = New RenlevoControls.ButtonNC()
        Me.Spin_PolyOrder = New RenlevoControls.SpinBoxNC()
        Me.LabelNC68 = New RenlevoControls.LabelNC()
        Me.LabelNC63 = New RenlevoControls.LabelNC()
        Me.DropDown_ConnectionOrder = New RenlevoControls.ComboBoxNC()
        Me.Spin_RowsInSmooth = New RenlevoControls.SpinBoxNC()
        Me.Spin_LoessRobIter = New RenlevoControls.SpinBoxNC()
        Me.Spin_CalcFracLoess = New RenlevoControls.SpinBoxNC()
        Me.Spin_NumCalcLoess = New RenlevoControls.SpinBoxNC()
        Me.PanelNC162 = New RenlevoControls.PanelNC()
        Me.PanelNC165 = New RenlevoControls.PanelNC()
        Me.PanelNC164 = New RenlevoControls.PanelNC()
        Me.PanelNC163 = New RenlevoControls.PanelNC()
        Me.Check_RemoveIntercept = New RenlevoControls.CheckBoxNC()
        Me.PanelNC169 = New RenlevoControls.PanelNC()
        Me.Btn_LinRegYXFillFmt = New RenlevoControls.ButtonNC()
        Me.Check_LinRegYXFill = New RenlevoControls.CheckBoxNC()
        Me.Btn_MedSmoothFill = New RenlevoControls.ButtonNC()
        Me.Check_MedSmoothFill = New RenlevoControls.CheckBoxNC()
        Me.Btn_SplineFill = New RenlevoControls.ButtonNC()
        Me.Check_SplineFill = New RenlevoControls.CheckBoxNC()
        Me.Btn_LoessFill = New RenlevoControls.ButtonNC()
        Me.Check_LoessFill = New RenlevoControls.CheckBoxNC()
        Me.Btn_PolyFill = New RenlevoControls.ButtonNC()
        Me.Check_PolyFill = New RenlevoControls.CheckBoxNC()
        Me.PanelNC173 = New RenlevoControls.PanelNC()
        Me.PanelNC172 = New RenlevoControls.PanelNC()
        Me.PanelNC171 = New RenlevoControls.PanelNC()
        Me.PanelNC170 = New RenlevoControls.PanelNC()
        Me.PanelNC174 = New RenlevoControls.PanelNC()
        Me.Btn_ConnectFill = New RenlevoControls.ButtonNC()
        Me.Check_ConnectFill = New RenlevoControls.CheckBoxNC()
        Me.DropDown_FillToLoess = New RenlevoControls.ComboBoxNC()
        Me.DropDown_FillToConnect = New RenlevoControls.ComboBoxNC()
        Me.DropDown_FillToPoly = New RenlevoControls.ComboBoxNC()
        Me.DropDown_FillToLinReg = New RenlevoControls.ComboBoxNC()
        Me.DropDown_FillToMedSmooth = New RenlevoControls.ComboBoxNC()
        Me.DropDown_FillToSpline = New RenlevoControls.ComboBoxNC()
        Me.Spin_LoessPolyOrder = New RenlevoControls.SpinBoxNC()
        Me.Spin_SplineDerivatives = New RenlevoControls.SpinBoxNC()
        Me.Heading_LinRegEstimation = New RenlevoControls.HeadingUnderline()
        Me.Panel_RefLineSingle = New RenlevoControls.PanelNC()
        Me.Btn_Line45 = New RenlevoControls.SplitButton()
        Me.Check_Line45 = New RenlevoControls.CheckBoxNC()
        Me.DropDown_Line45Fill = New RenlevoControls.ComboBoxNC()
        Me.Check_Line45Fill = New RenlevoControls.CheckBoxNC()
        Me.Btn_Line45Fill = New RenlevoControls.SplitButton()
        Me.Spin_Line45FillTransparency = New RenlevoControls.SpinBoxNC()
        Me.DropDown_DataLabelPosition = New RenlevoControls.ComboBoxNC()
        Me.Btn_DataLabelLayout = New RenlevoControls.ButtonNC()
        Me.Btn_DataLabelFont = New RenlevoControls.ButtonNC()
        Me.Check_DataLabels = New RenlevoControls.CheckBoxNC()
        Me.Heading_DataPointLabels = New RenlevoControls.HeadingUnderline()
        Me.Check_DataLabelSizeOverride = New RenlevoControls.CheckBoxNC()
        Me.Check_DataLabelColorOverride = New RenlevoControls.CheckBoxNC()
        Me.Menu_Help = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_Help_Plot = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_Help_CommonComponents = New System.Windows.Forms.ToolStripMenuItem()
        Me.Check_CancelInteractive = New RenlevoControls.CheckBoxNC()
        Me.Btn_YErrorBarsLineFmt = New RenlevoControls.ButtonNC()
        Me.Check_YErrorBars = New RenlevoControls.CheckBoxNC()
        Me.Check_XErrorBars = New RenlevoControls.CheckBoxNC()
        Me.Check_YCrossbars = New RenlevoControls.CheckBoxNC()
        Me.Spin_YErrorBarCrossbarPercentWidth = New RenlevoControls.SpinBoxNC()
        Me.Btn_XErrorBarsLineFmt = New RenlevoControls.ButtonNC()
        Me.Spin_XErrorBarCrossbarPercentWidth = New RenlevoControls.SpinBoxNC()
        Me.Check_XCrossbars = New RenlevoControls.CheckBoxNC()
        Me.DropDown_ErrorXDirection = New RenlevoControls.ComboBoxNC()
        Me.DropDown_ErrorYDirection = New RenlevoControls.ComboBoxNC()
        Me.LabelNC72 = New RenlevoControls.LabelNC()
        Me.PanelNC126 = New RenlevoControls.PanelNC()
        Me.HeadingUnderline45 = New RenlevoControls.HeadingUnderline()
        Me.Panel_YErrorBarFormat = New RenlevoControls.PanelNC()
        Me.Panel_XErrorBarFormat = New RenlevoControls.PanelNC()
        Me.Combo_ErrorXConfLevel = New RenlevoControls.ComboBoxNC()
        Me.DropDown_ErrorXType = New RenlevoControls.ComboBoxNC()
        Me.Combo_ErrorXMultiplier = New RenlevoControls.ComboBoxNC()
        Me.LabelNC75 = New RenlevoControls.LabelNC()
        Me.LabelNC76 = New RenlevoControls.LabelNC()
        Me.PanelNC157 = New RenlevoControls.PanelNC()
        Me.LabelNC77 = New RenlevoControls.LabelNC()
        Me.LabelNC78 = New RenlevoControls.LabelNC()
        Me.Combo_ErrorYConfLevel = New RenlevoControls.ComboBoxNC()
        Me.DropDown_ErrorYType = New RenlevoControls.ComboBoxNC()
        Me.Combo_ErrorYMultiplier = New RenlevoControls.ComboBoxNC()
        Me.LabelNC95 = New RenlevoControls.LabelNC()
        Me.LabelNC71 = New RenlevoControls.LabelNC()
        Me.Label_YCenter = New RenlevoControls.LabelNC()
        Me.DropDown_YCenterType = New RenlevoControls.ComboBoxNC()
        Me.Label_XCenter = New RenlevoControls.LabelNC()
        Me.DropDown_XCenterType = New RenlevoControls.ComboBoxNC()
        Me.Btn_RawDataSymbols = New RenlevoControls.ButtonNC()
        Me.Check_ShowRawDataSymbols = New RenlevoControls.CheckBoxNC()
        Me.DropDown_RawDataLoc = New RenlevoControls.ComboBoxNC()
        Me.Panel_Center = New RenlevoControls.PanelNC()
        Me.HeadingUnderline48 = New RenlevoControls.HeadingUnderline()
        Me.Combo_ErrorXPercentileHigh = New RenlevoControls.ComboBoxNC()
        Me.Combo_ErrorXPercentileLow = New RenlevoControls.ComboBoxNC()
        Me.Combo_ErrorYPercentileHigh = New RenlevoControls.ComboBoxNC()
        Me.Combo_ErrorYPercentileLow = New RenlevoControls.ComboBoxNC()
        Me.DropDown_ErrorYTypeMedian = New RenlevoControls.ComboBoxNC()
        Me.DropDown_ErrorXTypeMedian = New RenlevoControls.ComboBoxNC()
        Me.Label_XPerc2 = New RenlevoControls.LabelNC()
        Me.Label_XPerc1 = New RenlevoControls.LabelNC()
        Me.Label_YPerc2 = New RenlevoControls.LabelNC()
        Me.Label_YPerc1 = New RenlevoControls.LabelNC()
        Me.Check_CombineGroups = New RenlevoControls.CheckBoxNC()
        Me._spinLegendSpacingBefore = New RenlevoControls.SpinBoxNC()
        Me._spinLegendMarginRight = New RenlevoControls.SpinBoxNC()
        Me._spinLegendMarginTop = New RenlevoControls.SpinBoxNC()
        Me._spinLegendMarginBottom = New RenlevoControls.SpinBoxNC()
        Me._spinLegMargInBetweenColumns = New RenlevoControls.SpinBoxNC()
        Me._spinLegMargInBottom = New RenlevoControls.SpinBoxNC()
        Me._spinLegMargInTop = New RenlevoControls.SpinBoxNC()
        Me._spinLegMargInRight = New RenlevoControls.SpinBoxNC()
        Me._spinLegMargInLeft = New RenlevoControls.SpinBoxNC()
        Me._dropDownLegendVertSpacingGrp = New RenlevoControls.ComboBoxNC()
        Me._dropDownLegendUseSizeGrp = New RenlevoControls.ComboBoxNC()
        Me._dropDownLegendDispSymGrp = New RenlevoControls.ComboBoxNC()
        Me._checkGLabelCustomSize = New RenlevoControls.CheckBoxNC()
        Me._checkLegendNewColValue = New RenlevoControls.CheckBoxNC()
        Me._checkLegendNewColRefSym = New RenlevoControls.CheckBoxNC()
        Me._checkLegendShowGroups = New RenlevoControls.CheckBoxNC()
        Me._spinBoxNC70 = New RenlevoControls.SpinBoxNC()
        Me._checkSLabelCustomSize = New RenlevoControls.CheckBoxNC()
        Me._dropDownLegendDispSymRefSym = New RenlevoControls.ComboBoxNC()
        Me._dropDownLegendUseSizeRefSym = New RenlevoControls.ComboBoxNC()
        Me._spinSLabelSymbolSize = New RenlevoControls.SpinBoxNC()
        Me._spinLegendMargSymText = New RenlevoControls.SpinBoxNC()
        Me._dropDownTLabelShowSymbols = New RenlevoControls.ComboBoxNC()
        Me._dropDownLegendLabelOrder = New RenlevoControls.ComboBoxNC()
        Me._textBoxLegendSeparator = New RenlevoControls.TextBoxNC()
        Me._dropDownNumLegendColumns = New RenlevoControls.ComboBoxNC()
        Me.checkConBandFill = New RenlevoControls.CheckBoxNC()
        Me.btnPLFillFmt = New RenlevoControls.ButtonNC()
        Me.btnCLFillFmt = New RenlevoControls.ButtonNC()
        Me.checkCLFill = New RenlevoControls.CheckBoxNC()
        Me.checkPLFill = New RenlevoControls.CheckBoxNC()
        Me.headingAltLinReg = New RenlevoControls.HeadingUnderline()
        Me.spinAlphaPL = New RenlevoControls.SpinBoxNC()
        Me.spinNumCalc = New RenlevoControls.SpinBoxNC()
        Me.spinAlphaCL = New RenlevoControls.SpinBoxNC()
        Me.spinAlphaConBand = New RenlevoControls.SpinBoxNC()
        Me.spinAlphaProbEllip = New RenlevoControls.SpinBoxNC()
        Me.btnRobRegQ = New RenlevoControls.ButtonNC()
        Me.checkRobRegM = New RenlevoControls.CheckBoxNC()
        Me.checkRobRegQ = New RenlevoControls.CheckBoxNC()
        Me.btnRobRegM = New RenlevoControls.ButtonNC()
        Me.spinPolyOrder = New RenlevoControls.SpinBoxNC()
        Me.dropDownConnectionOrder = New RenlevoControls.ComboBoxNC()
        Me.spinRowsInSmooth = New RenlevoControls.SpinBoxNC()
        Me.spinLoessRobIter = New RenlevoControls.SpinBoxNC()
        Me.spinCalcFracLoess = New RenlevoControls.SpinBoxNC()
        Me.spinNumCalcLoess = New RenlevoControls.SpinBoxNC()
        Me.checkRemoveIntercept = New RenlevoControls.CheckBoxNC()
        Me.btnLinRegYXFillFmt = New RenlevoControls.ButtonNC()
        Me.checkLinRegYXFill = New RenlevoControls.CheckBoxNC()
        Me.btnMedSmoothFill = New RenlevoControls.ButtonNC()
        Me.checkMedSmoothFill = New RenlevoControls.CheckBoxNC()
        Me.btnSplineFill = New RenlevoControls.ButtonNC()
        Me.checkSplineFill = New RenlevoControls.CheckBoxNC()
        Me.btnLoessFill = New RenlevoControls.ButtonNC()
        Me.checkLoessFill = New RenlevoControls.CheckBoxNC()
        Me.btnPolyFill = New RenlevoControls.ButtonNC()
        Me.checkPolyFill = New RenlevoControls.CheckBoxNC()
        Me.btnConnectFill = New RenlevoControls.ButtonNC()
        Me.comboYGrid1 = New RenlevoControls.ComboBoxNC()
        Me.comboXGrid1 = New RenlevoControls.ComboBoxNC()
        Me.checkExXIntsOnly = New RenlevoControls.CheckBoxNC()
        Me.checkExYIntsOnly = New RenlevoControls.CheckBoxNC()
        Me.spinExNumPoints = New RenlevoControls.SpinBoxNC()
        Me.comboExXMax = New RenlevoControls.ComboBoxNC()
        Me.comboExXMin = New RenlevoControls.ComboBoxNC()
        Me.comboExYMax = New RenlevoControls.ComboBoxNC()
        Me.comboExYMin = New RenlevoControls.ComboBoxNC()
        Me.btnExNewData = New RenlevoControls.ButtonNC()
        Me.checkBackgroundFrame = New RenlevoControls.CheckBoxNC()
        Me.btnBackgroundFrame = New RenlevoControls.SplitButton()
        Me.checkBackgroundFill = New RenlevoControls.CheckBoxNC()
        Me.checkInteriorFill = New RenlevoControls.CheckBoxNC()
        Me.panelPicBox = New RenlevoControls.PanelNC()
        Me.checkExActualSize = New RenlevoControls.CheckBoxNC()
        Me.panelCurvedExHide = New RenlevoControls.PanelCurvedNC()
        Me.btnExHide = New RenlevoControls.ButtonNC()
        Me.btnDetach = New RenlevoControls.ButtonNC()
        Me.dropDownShowLegend = New RenlevoControls.ComboBoxNC()
        Me.richTextBoxNotes = New System.Windows.Forms.RichTextBox()
        Me.menuFile = New System.Windows.Forms.ToolStripMenuItem()
        Me.menuFileNew = New System.Windows.Forms.ToolStripMenuItem()
        Me.toolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.menuFileLoad = New System.Windows.Forms.ToolStripMenuItem()
        Me.menuFileSave = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFile15 = New System.Windows.Forms.ToolStripSeparator()
        Me.menuFileOk = New System.Windows.Forms.ToolStripMenuItem()
        Me.panelHelp = New RenlevoControls.PanelNC()
        Me.menuFileCancel = New System.Windows.Forms.ToolStripMenuItem()
        Me.btnHelp = New RenlevoControls.ButtonOrange()
        Me.btnSymbols = New RenlevoControls.ButtonNC()
        Me.panelSymbols = New RenlevoControls.PanelNC()
        Me.btnLeftRefLabFormat = New RenlevoControls.ButtonNC()
        Me.btnRightRefLabFormat = New RenlevoControls.ButtonNC()
        Me.btnTopRefLabFormat = New RenlevoControls.ButtonNC()
        Me.btnBottomRefLabFormat = New RenlevoControls.ButtonNC()
        Me.btnConBandLineFmt = New RenlevoControls.ButtonNC()
        Me.checkConBandLine = New RenlevoControls.CheckBoxNC()
        Me.btnOrthReg = New RenlevoControls.ButtonNC()
        Me.checkOrthReg = New RenlevoControls.CheckBoxNC()
        Me.btnLinRegXY = New RenlevoControls.ButtonNC()
        Me.checkLinRegXY = New RenlevoControls.CheckBoxNC()
        Me.btnProbEllipLineFmt = New RenlevoControls.ButtonNC()
        Me.checkProbEllipLine = New RenlevoControls.CheckBoxNC()
        Me.btnProbEllipFillFmt = New RenlevoControls.ButtonNC()
        Me.checkProbEllipFill = New RenlevoControls.CheckBoxNC()
        Me.btnConBandFillFmt = New RenlevoControls.ButtonNC()
        Me.tabButton15 = New RenlevoControls.ButtonOrange()
        Me.tabButton14 = New RenlevoControls.ButtonOrange()
        Me.tabButton13 = New RenlevoControls.ButtonOrange()
        Me.tabPanel13 = New RenlevoControls.PanelLabelTop()
        Me.tabPanel14 = New RenlevoControls.PanelLabelTop()
        Me.tabPanel15 = New RenlevoControls.PanelLabelTop()
        Me.MainPanel = New RenlevoControls.PanelNC()
        Me.TitleUnderline = New RenlevoControls.HeadingUnderline()
        Me.OrangeButton = New RenlevoControls.ButtonOrange()
        Me.ChartTab = New System.Windows.Forms.TabPage()
        Me.TopLabelPanel = New RenlevoControls.PanelLabelTop()
        Me.AxisLabel = New RenlevoControls.LabelNC()
        Me.ContentPanel = New RenlevoControls.PanelNC()
        Me.SubtitleUnderline = New RenlevoControls.HeadingUnderline()
        Me.XLabel = New RenlevoControls.LabelNC()
        Me.YLabel = New RenlevoControls.LabelNC()
        Me.FooterUnderline = New RenlevoControls.HeadingUnderline()
        Me.XMinSpin = New RenlevoControls.SpinBoxNC()
        Me.XMaxSpin = New RenlevoControls.SpinBoxNC()
        Me.ErrorLabel = New RenlevoControls.LabelNC()
        Me.ErrorUnderline = New RenlevoControls.HeadingUnderline()
        Me.StatusLabel = New RenlevoControls.LabelNC()
        Me.UnitLabel = New RenlevoControls.LabelNC()
        Me.LegendUnderline = New RenlevoControls.HeadingUnderline()
        Me.ShowGridCheck = New RenlevoControls.CheckBoxNC()
        Me.OptionsPanel = New RenlevoControls.PanelNC()
        Me.ExportSplitButton = New RenlevoControls.SplitButton()
        Me.MarkerSizeSpin = New RenlevoControls.SpinBoxNC()
        Me.ValueLabel = New RenlevoControls.LabelNC()
        Me.PrintSplitButton = New RenlevoControls.SplitButton()
        Me.ShowErrorBarsCheck = New RenlevoControls.CheckBoxNC()
        Me.ButtonPanel = New RenlevoControls.PanelNC()
        Me.ErrorContextMenu = New System.Windows.Forms.ContextMenuStrip(Me._components)
        Me.CopyMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PasteMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SaveMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.OpenMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ResetMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ZoomMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExportPngMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExportPdfMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PrintMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CloseMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.HelpMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.LineWidthSpin = New RenlevoControls.SpinBoxNC()
        Me.PointSizeSpin = New RenlevoControls.SpinBoxNC()
        Me.DecimalsSpin = New RenlevoControls.SpinBoxNC()
        Me.OpacitySpin = New RenlevoControls.SpinBoxNC()
        Me.ChartContextMenu = New System.Windows.Forms.ContextMenuStrip(Me._components)
        Me.ClearMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.UndoMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ApplyButton = New RenlevoControls.ButtonOrange()
        Me.AutoScaleCheckBox = New RenlevoControls.CheckBoxNC()
        Me.BackgroundWorker01 = New System.ComponentModel.BackgroundWorker()
        Me.BackgroundWorker01.WorkerSupportsCancellation = True
        Me.BottomBorderPanel = New RenlevoControls.PanelNC()
        Me.BrowseButton = New RenlevoControls.ButtonNC()
        Me.Button01 = New RenlevoControls.ButtonNC()
        Me.Button012 = New RenlevoControls.ButtonNC()
        Me.Button012Alt = New RenlevoControls.ButtonNC()
        Me.Button013 = New RenlevoControls.ButtonNC()
        Me.Button01Alt = New RenlevoControls.ButtonNC()
        Me.Button02 = New RenlevoControls.ButtonNC()
        Me.Button022 = New RenlevoControls.ButtonNC()
        Me.Button022Alt = New RenlevoControls.ButtonNC()
        Me.Button023 = New RenlevoControls.ButtonNC()
        Me.Button02Alt = New RenlevoControls.ButtonNC()
        Me.Button03 = New RenlevoControls.ButtonNC()
        Me.Button032 = New RenlevoControls.ButtonNC()
        Me.Button032Alt = New RenlevoControls.ButtonNC()
        Me.Button033 = New RenlevoControls.ButtonNC()
        Me.Button03Alt = New RenlevoControls.ButtonNC()
        Me.Button04 = New RenlevoControls.ButtonNC()
        Me.Button042 = New RenlevoControls.ButtonNC()
        Me.Button043 = New RenlevoControls.ButtonNC()
        Me.Button04Alt = New RenlevoControls.ButtonNC()
        Me.Button05 = New RenlevoControls.ButtonNC()
        Me.Button052 = New RenlevoControls.ButtonNC()
        Me.Button053 = New RenlevoControls.ButtonNC()
        Me.Button05Alt = New RenlevoControls.ButtonNC()
        Me.Button06 = New RenlevoControls.ButtonNC()
        Me.Button062 = New RenlevoControls.ButtonNC()
        Me.Button063 = New RenlevoControls.ButtonNC()
        Me.Button06Alt = New RenlevoControls.ButtonNC()
        Me.Button07 = New RenlevoControls.ButtonNC()
        Me.Button072 = New RenlevoControls.ButtonNC()
        Me.Button073 = New RenlevoControls.ButtonNC()
        Me.Button07Alt = New RenlevoControls.ButtonNC()
        Me.Button08 = New RenlevoControls.ButtonNC()
        Me.Button082 = New RenlevoControls.ButtonNC()
        Me.Button09 = New RenlevoControls.ButtonNC()
        Me.Button092 = New RenlevoControls.ButtonNC()
        Me.Button102 = New RenlevoControls.ButtonNC()
        Me.Button102Alt = New RenlevoControls.ButtonNC()
        Me.Button10Alt = New RenlevoControls.ButtonNC()
        Me.Button11 = New RenlevoControls.ButtonNC()
        Me.Button110 = New RenlevoControls.ButtonNC()
        Me.Button111 = New RenlevoControls.ButtonNC()
        Me.Button112 = New RenlevoControls.ButtonNC()
        Me.Button11Alt = New RenlevoControls.ButtonNC()
        Me.Button12 = New RenlevoControls.ButtonNC()
        Me.Button122 = New RenlevoControls.ButtonNC()
        Me.Button123 = New RenlevoControls.ButtonNC()
        Me.Button12Alt = New RenlevoControls.ButtonNC()
        Me.Button13 = New RenlevoControls.ButtonNC()
        Me.Button13Alt = New RenlevoControls.ButtonNC()
        Me.Button14 = New RenlevoControls.ButtonNC()
        Me.Button14Alt = New RenlevoControls.ButtonNC()
        Me.Button15 = New RenlevoControls.ButtonNC()
        Me.Button152 = New RenlevoControls.ButtonNC()
        Me.Button15Alt = New RenlevoControls.ButtonNC()
        Me.Button16 = New RenlevoControls.ButtonNC()
        Me.Button16Alt = New RenlevoControls.ButtonNC()
        Me.Button17 = New RenlevoControls.ButtonNC()
        Me.Button17Alt = New RenlevoControls.ButtonNC()
        Me.Button18 = New RenlevoControls.ButtonNC()
        Me.Button182 = New RenlevoControls.ButtonNC()
        Me.Button18Alt = New RenlevoControls.ButtonNC()
        Me.Button19 = New RenlevoControls.ButtonNC()
        Me.Button19Alt = New RenlevoControls.ButtonNC()
        Me.Button1Alt = New RenlevoControls.ButtonNC()
        Me.Button1Ctl = New RenlevoControls.ButtonNC()
        Me.Button20 = New RenlevoControls.ButtonNC()
        Me.Button20Alt = New RenlevoControls.ButtonNC()
        Me.Button21 = New RenlevoControls.ButtonNC()
        Me.Button21Alt = New RenlevoControls.ButtonNC()
        Me.Button22 = New RenlevoControls.ButtonNC()
        Me.Button23 = New RenlevoControls.ButtonNC()
        Me.Button24 = New RenlevoControls.ButtonNC()
        Me.Button2Alt = New RenlevoControls.ButtonNC()
        Me.Button2Ctl = New RenlevoControls.ButtonNC()
        Me.Button32 = New RenlevoControls.ButtonNC()
        Me.Button33 = New RenlevoControls.ButtonNC()
        Me.Button34 = New RenlevoControls.ButtonNC()
        Me.Button38 = New RenlevoControls.ButtonNC()
        Me.Button3Alt = New RenlevoControls.ButtonNC()
        Me.Button3Ctl = New RenlevoControls.ButtonNC()
        Me.Button40 = New RenlevoControls.ButtonNC()
        Me.Button42 = New RenlevoControls.ButtonNC()
        Me.Button422 = New RenlevoControls.ButtonNC()
        Me.Button43 = New RenlevoControls.ButtonNC()
        Me.Button44 = New RenlevoControls.ButtonNC()
        Me.Button442 = New RenlevoControls.ButtonNC()
        Me.Button46 = New RenlevoControls.ButtonNC()
        Me.Button4Alt = New RenlevoControls.ButtonNC()
        Me.Button4Ctl = New RenlevoControls.ButtonNC()
        Me.Button52 = New RenlevoControls.ButtonNC()
        Me.Button53 = New RenlevoControls.ButtonNC()
        Me.Button54 = New RenlevoControls.ButtonNC()
        Me.Button55 = New RenlevoControls.ButtonNC()
        Me.Button5Alt = New RenlevoControls.ButtonNC()
        Me.Button5Ctl = New RenlevoControls.ButtonNC()
        Me.Button62 = New RenlevoControls.ButtonNC()
        Me.Button6Alt = New RenlevoControls.ButtonNC()
        Me.Button6Ctl = New RenlevoControls.ButtonNC()
        Me.Button72 = New RenlevoControls.ButtonNC()
        Me.Button7Alt = New RenlevoControls.ButtonNC()
        Me.Button7Ctl = New RenlevoControls.ButtonNC()
        Me.Button82 = New RenlevoControls.ButtonNC()
        Me.Button8Alt = New RenlevoControls.ButtonNC()
        Me.Button8Ctl = New RenlevoControls.ButtonNC()
        Me.Button9 = New RenlevoControls.ButtonNC()
        Me.Button92 = New RenlevoControls.ButtonNC()
        Me.Button9Alt = New RenlevoControls.ButtonNC()
        Me.ButtonNc11 = New RenlevoControls.ButtonNC()
        Me.ButtonNc13 = New RenlevoControls.ButtonNC()
        Me.ButtonNc15 = New RenlevoControls.ButtonNC()
        Me.ButtonNc17 = New RenlevoControls.ButtonNC()
        Me.ButtonNc19 = New RenlevoControls.ButtonNC()
        Me.ButtonNc21 = New RenlevoControls.ButtonNC()
        Me.ButtonNc23 = New RenlevoControls.ButtonNC()
        Me.ButtonNc25 = New RenlevoControls.ButtonNC()
        Me.ButtonNc27 = New RenlevoControls.ButtonNC()
        Me.ButtonNc29 = New RenlevoControls.ButtonNC()
        Me.ButtonNc3 = New RenlevoControls.ButtonNC()
        Me.ButtonNc31 = New RenlevoControls.ButtonNC()
        Me.ButtonNc33 = New RenlevoControls.ButtonNC()
        Me.ButtonNc35 = New RenlevoControls.ButtonNC()
        Me.ButtonNc37 = New RenlevoControls.ButtonNC()
        Me.ButtonNc5 = New RenlevoControls.ButtonNC()
        Me.ButtonNc7 = New RenlevoControls.ButtonNC()
        Me.ButtonNc9 = New RenlevoControls.ButtonNC()
        Me.ButtonNcSlot1 = New RenlevoControls.ButtonNC()
        Me.ButtonNcSlot3 = New RenlevoControls.ButtonNC()
        Me.ButtonNcSlot4 = New RenlevoControls.ButtonNC()
        Me.ButtonNcSlot5 = New RenlevoControls.ButtonNC()
        Me.ButtonNcSlot6 = New RenlevoControls.ButtonNC()
        Me.ButtonNcSlot7 = New RenlevoControls.ButtonNC()
        Me.ButtonNcSlot8 = New RenlevoControls.ButtonNC()
        Me.ButtonOrangeSlot32 = New RenlevoControls.ButtonOrange()
        Me.CancelButton = New RenlevoControls.ButtonNC()
        Me.Check01 = New RenlevoControls.CheckBoxNC()
        Me.Check02 = New RenlevoControls.CheckBoxNC()
        Me.Check1 = New RenlevoControls.CheckBoxNC()
        Me.Check10 = New RenlevoControls.CheckBoxNC()
        Me.Check2 = New RenlevoControls.CheckBoxNC()
        Me.Check3 = New RenlevoControls.CheckBoxNC()
        Me.Check4 = New RenlevoControls.CheckBoxNC()
        Me.Check5 = New RenlevoControls.CheckBoxNC()
        Me.Check6 = New RenlevoControls.CheckBoxNC()
        Me.Check7 = New RenlevoControls.CheckBoxNC()
        Me.Check8 = New RenlevoControls.CheckBoxNC()
        Me.Check9 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox01 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox012 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox012Alt = New RenlevoControls.CheckBoxNC()
        Me.CheckBox013 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox01Alt = New RenlevoControls.CheckBoxNC()
        Me.CheckBox02 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox022 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox023 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox024 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox03 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox032 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox033 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox034 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox04 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox042 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox043 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox044 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox04Alt = New RenlevoControls.CheckBoxNC()
        Me.CheckBox05 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox052 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox053 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox054 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox05Alt = New RenlevoControls.CheckBoxNC()
        Me.CheckBox062 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox063 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox07 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox082 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox09 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox10 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox102 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox103 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox11 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox112 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox113 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox12 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox122 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox13 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox132 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox14 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox142 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox15 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox152 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox16 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox162 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox16Alt = New RenlevoControls.CheckBoxNC()
        Me.CheckBox17 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox172 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox17Alt = New RenlevoControls.CheckBoxNC()
        Me.CheckBox18 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox182 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox19 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox192 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox1Alt = New RenlevoControls.CheckBoxNC()
        Me.CheckBox1Ctl = New RenlevoControls.CheckBoxNC()
        Me.CheckBox20 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox202 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox21 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox212 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox22 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox222 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox22Alt = New RenlevoControls.CheckBoxNC()
        Me.CheckBox23 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox232 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox24 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox242 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox25 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox252 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox26 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox27 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox28 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox29 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox2Alt = New RenlevoControls.CheckBoxNC()
        Me.CheckBox30 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox31 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox32 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox32Alt = New RenlevoControls.CheckBoxNC()
        Me.CheckBox33 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox36 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox39 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox3Alt = New RenlevoControls.CheckBoxNC()
        Me.CheckBox41 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox43 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox45 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox47 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox4Alt = New RenlevoControls.CheckBoxNC()
        Me.CheckBox54 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox5Alt = New RenlevoControls.CheckBoxNC()
        Me.CheckBox6 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox6Alt = New RenlevoControls.CheckBoxNC()
        Me.CheckBox7 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox7Alt = New RenlevoControls.CheckBoxNC()
        Me.CheckBox8 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox9 = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxControl56 = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxControl60 = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxControl62 = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxControl64 = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxControl74 = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxNc1 = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxNc3 = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxNc5 = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxNc7 = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxNcSlot1 = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxNcSlot2 = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxNcSlot3 = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxNcSlot4 = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxNcSlot5 = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxNcSlot6 = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxNcSlot7 = New RenlevoControls.CheckBoxNC()
        Me.CheckedList1 = New System.Windows.Forms.CheckedListBox()
        Me.CheckedList2 = New System.Windows.Forms.CheckedListBox()
        Me.CheckedList3 = New System.Windows.Forms.CheckedListBox()
        Me.CheckedList4 = New System.Windows.Forms.CheckedListBox()
        Me.CheckedList5 = New System.Windows.Forms.CheckedListBox()
        Me.CheckedList6 = New System.Windows.Forms.CheckedListBox()
        Me.CheckedList7 = New System.Windows.Forms.CheckedListBox()
        Me.CloseButton = New RenlevoControls.ButtonNC()
        Me.Combo01 = New RenlevoControls.ComboBoxNC()
        Me.Combo02 = New RenlevoControls.ComboBoxNC()
        Me.Combo03 = New RenlevoControls.ComboBoxNC()
        Me.Combo04 = New RenlevoControls.ComboBoxNC()
        Me.Combo05 = New RenlevoControls.ComboBoxNC()
        Me.Combo06 = New RenlevoControls.ComboBoxNC()
        Me.Combo07 = New RenlevoControls.ComboBoxNC()
        Me.Combo08 = New RenlevoControls.ComboBoxNC()
        Me.Combo09 = New RenlevoControls.ComboBoxNC()
        Me.Combo1 = New RenlevoControls.ComboBoxNC()
        Me.Combo10 = New RenlevoControls.ComboBoxNC()
        Me.Combo11 = New RenlevoControls.ComboBoxNC()
        Me.Combo12 = New RenlevoControls.ComboBoxNC()
        Me.Combo13 = New RenlevoControls.ComboBoxNC()
        Me.Combo14 = New RenlevoControls.ComboBoxNC()
        Me.Combo15 = New RenlevoControls.ComboBoxNC()
        Me.Combo16 = New RenlevoControls.ComboBoxNC()
        Me.Combo2 = New RenlevoControls.ComboBoxNC()
        Me.Combo3 = New RenlevoControls.ComboBoxNC()
        Me.Combo4 = New RenlevoControls.ComboBoxNC()
        Me.Combo5 = New RenlevoControls.ComboBoxNC()
        Me.Combo6 = New RenlevoControls.ComboBoxNC()
        Me.Combo7 = New RenlevoControls.ComboBoxNC()
        Me.Combo8 = New RenlevoControls.ComboBoxNC()
        Me.Combo9 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox01 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox012 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox02 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox023 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox02Alt = New RenlevoControls.ComboBoxNC()
        Me.ComboBox03 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox032 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox04 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox05 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox052 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox06 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox062 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox07 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox072 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox08 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox09 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox1 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox10 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox11 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox12 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox13 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox14 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox15 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox16 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox17 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox18 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox19 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox1Alt = New RenlevoControls.ComboBoxNC()
        Me.ComboBox2 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox22 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox222 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox2Alt = New RenlevoControls.ComboBoxNC()
        Me.ComboBox3 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox32 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox4 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox42 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox5 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox52 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox6 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox7 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox8 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox9 = New RenlevoControls.ComboBoxNC()
        Me.ComboBoxControl100 = New RenlevoControls.ComboBoxNC()
        Me.ComboBoxControl106 = New RenlevoControls.ComboBoxNC()
        Me.ComboBoxControl44 = New RenlevoControls.ComboBoxNC()
        Me.ComboBoxControl48 = New RenlevoControls.ComboBoxNC()
        Me.ComboBoxControl52 = New RenlevoControls.ComboBoxNC()
        Me.ComboBoxControl76 = New RenlevoControls.ComboBoxNC()
        Me.ComboBoxControl80 = New RenlevoControls.ComboBoxNC()
        Me.ComboBoxControl94 = New RenlevoControls.ComboBoxNC()
        Me.ComboBoxNc10 = New RenlevoControls.ComboBoxNC()
        Me.ComboBoxNc2 = New RenlevoControls.ComboBoxNC()
        Me.ComboBoxNc8 = New RenlevoControls.ComboBoxNC()
        Me.ComboBoxNcSlot1 = New RenlevoControls.ComboBoxNC()
        Me.ComboBoxNcSlot2 = New RenlevoControls.ComboBoxNC()
        Me.CopyButton = New RenlevoControls.ButtonNC()
        Me.DeleteButton = New RenlevoControls.ButtonNC()
        Me.ErrorPanel = New RenlevoControls.PanelNC()
        Me.ExportButton2 = New RenlevoControls.ButtonNC()
        Me.ExtraSymbolSplitButton = New RenlevoControls.SplitButton()
        Me.FrameLine = New RenlevoControls.HeadingLine()
        Me.Heading3 = New RenlevoControls.HeadingUnderline()
        Me.HeadingUnderline23 = New RenlevoControls.HeadingUnderline()
        Me.Label012 = New RenlevoControls.LabelNC()
        Me.Label022 = New RenlevoControls.LabelNC()
        Me.Label032 = New RenlevoControls.LabelNC()
        Me.Label062 = New RenlevoControls.LabelNC()
        Me.Label082 = New RenlevoControls.LabelNC()
        Me.Label092 = New RenlevoControls.LabelNC()
        Me.Label114 = New RenlevoControls.LabelNC()
        Me.Label132 = New RenlevoControls.LabelNC()
        Me.LegendGroupColumnCheckBox = New RenlevoControls.CheckBoxNC()
        Me.LegendGroupTitleTextBox = New RenlevoControls.TextBoxNC()
        Me.LegendLabelSpacingSpinBox = New RenlevoControls.SpinBoxNC()
        Me.LegendLabelTitleTextBox = New RenlevoControls.TextBoxNC()
        Me.LegendPanel = New RenlevoControls.PanelNC()
        Me.ListBox01 = New RenlevoControls.ListBoxNC()
        Me.ListBox1 = New RenlevoControls.ListBoxNC()
        Me.ListBox2 = New RenlevoControls.ListBoxNC()
        Me.MainSplitter = New System.Windows.Forms.SplitContainer()
        Me.MainTabControl = New System.Windows.Forms.TabControl()
        Me.MenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.NextButton = New RenlevoControls.ButtonNC()
        Me.OkButton = New RenlevoControls.ButtonNC()
        Me.Panel01 = New RenlevoControls.PanelNC()
        Me.Panel012 = New RenlevoControls.PanelNC()
        Me.Panel012Alt = New RenlevoControls.PanelNC()
        Me.Panel022 = New RenlevoControls.PanelNC()
        Me.Panel022Alt = New RenlevoControls.PanelNC()
        Me.Panel024 = New RenlevoControls.PanelNC()
        Me.Panel03 = New RenlevoControls.PanelNC()
        Me.Panel032 = New RenlevoControls.PanelNC()
        Me.Panel032Alt = New RenlevoControls.PanelNC()
        Me.Panel033 = New RenlevoControls.PanelNC()
        Me.Panel04 = New RenlevoControls.PanelNC()
        Me.Panel043 = New RenlevoControls.PanelNC()
        Me.Panel04Alt = New RenlevoControls.PanelNC()
        Me.Panel05 = New RenlevoControls.PanelNC()
        Me.Panel052 = New RenlevoControls.PanelNC()
        Me.Panel05Alt = New RenlevoControls.PanelNC()
        Me.Panel06 = New RenlevoControls.PanelNC()
        Me.Panel062 = New RenlevoControls.PanelNC()
        Me.Panel07 = New RenlevoControls.PanelNC()
        Me.Panel082 = New RenlevoControls.PanelNC()
        Me.Panel09 = New RenlevoControls.PanelNC()
        Me.Panel092 = New RenlevoControls.PanelNC()
        Me.Panel103 = New RenlevoControls.PanelNC()
        Me.Panel10Alt = New RenlevoControls.PanelNC()
        Me.Panel112 = New RenlevoControls.PanelNC()
        Me.Panel11Alt = New RenlevoControls.PanelNC()
        Me.Panel122 = New RenlevoControls.PanelNC()
        Me.Panel122Alt = New RenlevoControls.PanelNC()
        Me.Panel12Alt = New RenlevoControls.PanelNC()
        Me.Panel132 = New RenlevoControls.PanelNC()
        Me.Panel14Alt = New RenlevoControls.PanelNC()
        Me.Panel15Alt = New RenlevoControls.PanelNC()
        Me.Panel16Alt = New RenlevoControls.PanelNC()
        Me.Panel17Alt = New RenlevoControls.PanelNC()
        Me.Panel18 = New RenlevoControls.PanelNC()
        Me.Panel1Ctl = New RenlevoControls.PanelNC()
        Me.Panel20 = New RenlevoControls.PanelNC()
        Me.Panel23 = New RenlevoControls.PanelNC()
        Me.Panel31 = New RenlevoControls.PanelNC()
        Me.Panel322 = New RenlevoControls.PanelNC()
        Me.Panel332 = New RenlevoControls.PanelNC()
        Me.Panel37 = New RenlevoControls.PanelNC()
        Me.Panel3Alt = New RenlevoControls.PanelNC()
        Me.Panel4Alt = New RenlevoControls.PanelNC()
        Me.Panel51 = New RenlevoControls.PanelNC()
        Me.Panel522 = New RenlevoControls.PanelNC()
        Me.Panel62 = New RenlevoControls.PanelNC()
        Me.Panel6Alt = New RenlevoControls.PanelNC()
        Me.Panel72 = New RenlevoControls.PanelNC()
        Me.Panel82 = New RenlevoControls.PanelNC()
        Me.Panel9Alt = New RenlevoControls.PanelNC()
        Me.PanelControl58 = New RenlevoControls.PanelNC()
        Me.PanelControl68 = New RenlevoControls.PanelNC()
        Me.PanelControl98 = New RenlevoControls.PanelNC()
        Me.PanelCurved01 = New RenlevoControls.PanelCurvedNC()
        Me.PanelNcSlot11 = New RenlevoControls.PanelNC()
        Me.PanelNcSlot12 = New RenlevoControls.PanelNC()
        Me.PanelNcSlot13 = New RenlevoControls.PanelNC()
        Me.PanelNcSlot3 = New RenlevoControls.PanelNC()
        Me.PanelNcSlot4 = New RenlevoControls.PanelNC()
        Me.PanelNcSlot5 = New RenlevoControls.PanelNC()
        Me.PanelNcSlot6 = New RenlevoControls.PanelNC()
        Me.PanelNcSlot7 = New RenlevoControls.PanelNC()
        Me.PanelNcSlot9 = New RenlevoControls.PanelNC()
        Me.PanelSlot10 = New RenlevoControls.PanelNC()
        Me.PanelSlot11 = New RenlevoControls.PanelNC()
        Me.PanelSlot12 = New RenlevoControls.PanelNC()
        Me.PanelSlot13 = New RenlevoControls.PanelNC()
        Me.PanelSlot14 = New RenlevoControls.PanelNC()
        Me.PanelSlot15 = New RenlevoControls.PanelNC()
        Me.PanelSlot16 = New RenlevoControls.PanelNC()
        Me.PanelSlot17 = New RenlevoControls.PanelNC()
        Me.PanelSlot18 = New RenlevoControls.PanelNC()
        Me.PanelSlot19 = New RenlevoControls.PanelNC()
        Me.PanelSlot20 = New RenlevoControls.PanelNC()
        Me.PanelSlot21 = New RenlevoControls.PanelNC()
        Me.PanelSlot22 = New RenlevoControls.PanelNC()
        Me.PanelSlot23 = New RenlevoControls.PanelNC()
        Me.PanelSlot24 = New RenlevoControls.PanelNC()
        Me.PanelSlot25 = New RenlevoControls.PanelNC()
        Me.PanelSlot26 = New RenlevoControls.PanelNC()
        Me.PanelSlot28 = New RenlevoControls.PanelNC()
        Me.PanelSlot29 = New RenlevoControls.PanelNC()
        Me.PanelSlot30 = New RenlevoControls.PanelNC()
        Me.PanelSlot31 = New RenlevoControls.PanelNC()
        Me.PanelSlot5 = New RenlevoControls.PanelNC()
        Me.PanelSlot6 = New RenlevoControls.PanelNC()
        Me.PanelSlot7 = New RenlevoControls.PanelNC()
        Me.PanelSlot8 = New RenlevoControls.PanelNC()
        Me.PanelSlot9 = New RenlevoControls.PanelNC()
        Me.PictureBox01 = New System.Windows.Forms.PictureBox()
        Me.PrintButton = New RenlevoControls.ButtonNC()
        Me.RadioButtonEight = New RenlevoControls.RadioButtonNC()
        Me.RadioButtonEighteen = New RenlevoControls.RadioButtonNC()
        Me.RadioButtonEleven = New RenlevoControls.RadioButtonNC()
        Me.RadioButtonFifteen = New RenlevoControls.RadioButtonNC()
        Me.RadioButtonFive = New RenlevoControls.RadioButtonNC()
        Me.RadioButtonFour = New RenlevoControls.RadioButtonNC()
        Me.RadioButtonFourteen = New RenlevoControls.RadioButtonNC()
        Me.RadioButtonNcSlot1 = New RenlevoControls.RadioButtonNC()
        Me.RadioButtonNcSlot2 = New RenlevoControls.RadioButtonNC()
        Me.RadioButtonNcSlot3 = New RenlevoControls.RadioButtonNC()
        Me.RadioButtonNcSlot4 = New RenlevoControls.RadioButtonNC()
        Me.RadioButtonNine = New RenlevoControls.RadioButtonNC()
        Me.RadioButtonNineteen = New RenlevoControls.RadioButtonNC()
        Me.RadioButtonOne = New RenlevoControls.RadioButtonNC()
        Me.RadioButtonSeven = New RenlevoControls.RadioButtonNC()
        Me.RadioButtonSeventeen = New RenlevoControls.RadioButtonNC()
        Me.RadioButtonSix = New RenlevoControls.RadioButtonNC()
        Me.RadioButtonSixteen = New RenlevoControls.RadioButtonNC()
        Me.RadioButtonTen = New RenlevoControls.RadioButtonNC()
        Me.RadioButtonThirteen = New RenlevoControls.RadioButtonNC()
        Me.RadioButtonThree = New RenlevoControls.RadioButtonNC()
        Me.RadioButtonTwelve = New RenlevoControls.RadioButtonNC()
        Me.RadioButtonTwenty = New RenlevoControls.RadioButtonNC()
        Me.RadioButtonTwentyOne = New RenlevoControls.RadioButtonNC()
        Me.RadioButtonTwo = New RenlevoControls.RadioButtonNC()
        Me.RefreshButton = New RenlevoControls.ButtonNC()
        Me.ResetButton = New RenlevoControls.ButtonNC()
        Me.SaveButton = New RenlevoControls.ButtonNC()
        Me.ScaleComboBox = New RenlevoControls.ComboBoxNC()
        Me.Shape1 = New Microsoft.VisualBasic.PowerPacks.RectangleShape()
        Me.ShowErrorsCheckBox = New RenlevoControls.CheckBoxNC()
        Me.ShowGridCheckBox = New RenlevoControls.CheckBoxNC()
        Me.ShowGridCheckBox2 = New RenlevoControls.CheckBoxNC()
        Me.ShowLabelsCheckBox = New RenlevoControls.CheckBoxNC()
        Me.ShowLegendCheckBox = New RenlevoControls.CheckBoxNC()
        Me.ShowLegendCheckBox2 = New RenlevoControls.CheckBoxNC()
        Me.ShowPointsCheckBox = New RenlevoControls.CheckBoxNC()
        Me.ShowTrendCheckBox = New RenlevoControls.CheckBoxNC()
        Me.SideSplitter = New System.Windows.Forms.SplitContainer()
        Me.Spin1 = New RenlevoControls.SpinBoxNC()
        Me.Spin2 = New RenlevoControls.SpinBoxNC()
        Me.Spin3 = New RenlevoControls.SpinBoxNC()
        Me.Spin4 = New RenlevoControls.SpinBoxNC()
        Me.Spin5 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox01 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox01Alt = New RenlevoControls.SpinBoxNC()
        Me.SpinBox02 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox03 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox04 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox08 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox09 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox11 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox12 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox13 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox19 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox1Alt = New RenlevoControls.SpinBoxNC()
        Me.SpinBox23 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox25 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox26 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox27 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox2Alt = New RenlevoControls.SpinBoxNC()
        Me.SpinBox2Ctl = New RenlevoControls.SpinBoxNC()
        Me.SpinBox3Alt = New RenlevoControls.SpinBoxNC()
        Me.SpinBox3Ctl = New RenlevoControls.SpinBoxNC()
        Me.SpinBox4Alt = New RenlevoControls.SpinBoxNC()
        Me.SpinBox4Ctl = New RenlevoControls.SpinBoxNC()
        Me.SpinBox5 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox5Alt = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxControl18 = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxControl24 = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxControl30 = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxControl34 = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxControl36 = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxControl38 = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxControl4 = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxControl40 = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxControl42 = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxControl70 = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxControl88 = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxControl92 = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxNc1 = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxNc3 = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxNc5 = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxNc7 = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxNcSlot1 = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxNcSlot2 = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxNcSlot3 = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxNcSlot4 = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxNcSlot5 = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxOne = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxThree = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxTwo = New RenlevoControls.SpinBoxNC()
        Me.Split1 = New RenlevoControls.SplitButton()
        Me.Split2 = New RenlevoControls.SplitButton()
        Me.SplitButton01 = New RenlevoControls.SplitButton()
        Me.SplitButton012 = New RenlevoControls.SplitButton()
        Me.SplitButton01Alt = New RenlevoControls.SplitButton()
        Me.SplitButton02 = New RenlevoControls.SplitButton()
        Me.SplitButton10 = New RenlevoControls.SplitButton()
        Me.SplitButton12 = New RenlevoControls.SplitButton()
        Me.SplitButton1Alt = New RenlevoControls.SplitButton()
        Me.SplitButton22 = New RenlevoControls.SplitButton()
        Me.SplitButton2Alt = New RenlevoControls.SplitButton()
        Me.SplitButton3 = New RenlevoControls.SplitButton()
        Me.SplitButton32 = New RenlevoControls.SplitButton()
        Me.SplitButton4 = New RenlevoControls.SplitButton()
        Me.SplitButton5 = New RenlevoControls.SplitButton()
        Me.SplitButton6 = New RenlevoControls.SplitButton()
        Me.SplitButton7 = New RenlevoControls.SplitButton()
        Me.SplitButton8 = New RenlevoControls.SplitButton()
        Me.SplitButton9 = New RenlevoControls.SplitButton()
        Me.SplitContainer01 = New System.Windows.Forms.SplitContainer()
        Me.StatusPanel2 = New RenlevoControls.PanelNC()
        Me.StatusUnderline = New RenlevoControls.HeadingUnderline()
        Me.SymbolButton = New RenlevoControls.ButtonNC()
        Me.TextBox01 = New RenlevoControls.TextBoxNC()
        Me.TextBox1Ctl = New RenlevoControls.TextBoxNC()
        Me.TextBox2Ctl = New RenlevoControls.TextBoxNC()
        Me.TextBox3Ctl = New RenlevoControls.TextBoxNC()
        Me.TextBoxControl102 = New RenlevoControls.TextBoxNC()
        Me.TextBoxNcSlot1 = New RenlevoControls.TextBoxNC()
        Me.TextBoxNcSlot2 = New RenlevoControls.TextBoxNC()
        Me.UseLogScaleCheckBox = New RenlevoControls.CheckBoxNC()
        Me.VerticalLabelSpacingSpinBox = New RenlevoControls.SpinBoxNC()
        Me.VerticalLabelTitleTextBox = New RenlevoControls.TextBoxNC()
        Me.YAxisLine = New RenlevoControls.HeadingLine()
        Me.ZoomOutButton = New RenlevoControls.ButtonNC()
        Me.HelpButton = New RenlevoControls.ButtonNC()
        Me.tabControlNC2.SuspendLayout()
        Me.tabPage_5.SuspendLayout()
        Me.tabPanel5.SuspendLayout()
        Me.tabPage_3.SuspendLayout()
        Me.tabPage_12.SuspendLayout()
        Me.PanelFormBack1.SuspendLayout()
        Me.TabPage_1.SuspendLayout()
        Me.TabPage_2.SuspendLayout()
        Me.TabPage_6.SuspendLayout()
        Me.TabPage_7.SuspendLayout()
        Me.TabPage_10.SuspendLayout()
        Me.TabPage_11.SuspendLayout()
        Me.TabPage_13.SuspendLayout()
        Me.TabPage_14.SuspendLayout()
        Me.TabPage_15.SuspendLayout()
        Me.TabPage4.SuspendLayout()
        Me.TabPage8.SuspendLayout()
        Me.TabPage9.SuspendLayout()
        Me.TabPage16.SuspendLayout()
        CType(Me.SideSplitter, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SideSplitter.Panel1.SuspendLayout()
        Me.SideSplitter.Panel2.SuspendLayout()
        Me.SideSplitter.SuspendLayout()
        CType(Me.SplitContainer01, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer01.Panel1.SuspendLayout()
        Me.SplitContainer01.Panel2.SuspendLayout()
        Me.SplitContainer01.SuspendLayout()
        Me.SuspendLayout()
        Me.label39.Name = "label39"
        Me.btnOrderDownHort.Name = "btnOrderDownHort"
        Me.btnOrderUpHort.Name = "btnOrderUpHort"
        Me.listBoxBorderOrderHort.Name = "listBoxBorderOrderHort"
        Me.btnPetalLine.Name = "btnPetalLine"
        Me.spinSunXBins.Name = "spinSunXBins"
        Me.spinSunXBins.Maximum = 100000
        Me.spinSunXBins.Minimum = -100000
        Me.spinSunYBins.Name = "spinSunYBins"
        Me.spinSunYBins.Maximum = 100000
        Me.spinSunYBins.Minimum = -100000
        Me.spinSunMaxPetals.Name = "spinSunMaxPetals"
        Me.spinSunMaxPetals.Maximum = 100000
        Me.spinSunMaxPetals.Minimum = -100000
        Me.spinSunZBins.Name = "spinSunZBins"
        Me.spinSunZBins.Maximum = 100000
        Me.spinSunZBins.Minimum = -100000
        Me.checkShowSymbols.Name = "checkShowSymbols"
        Me.panelNC159.Name = "panelNC159"
        Me.headingUnderline8.Name = "headingUnderline8"
        Me.labelNC4.Name = "labelNC4"
        Me.labelNC5.Name = "labelNC5"
        Me.labelNC7.Name = "labelNC7"
        Me.labelNC8.Name = "labelNC8"
        Me.labelNC12.Name = "labelNC12"
        Me.labelNC26.Name = "labelNC26"
        Me.labelNC42.Name = "labelNC42"
        Me.labelNC45.Name = "labelNC45"
        Me.labelNC56.Name = "labelNC56"
        '
        'tabControlNC2
        '
        Me.tabControlNC2.Controls.Add(Me.tabPage2)
        Me.tabControlNC2.Controls.Add(Me.tabPage7)
        Me.tabControlNC2.Controls.Add(Me.tabPage_5)
        Me.tabControlNC2.Controls.Add(Me.tabPage_3)
        Me.tabControlNC2.Controls.Add(Me.tabPage_12)
        Me.tabControlNC2.Controls.Add(Me.TabPage1)
        Me.tabControlNC2.Controls.Add(Me.tabPage17)
        Me.tabControlNC2.Controls.Add(Me.tabPage18)
        Me.tabControlNC2.Controls.Add(Me.TabPage_1)
        Me.tabControlNC2.Controls.Add(Me.TabPage_2)
        Me.tabControlNC2.Controls.Add(Me.TabPage_4)
        Me.tabControlNC2.Controls.Add(Me.TabPage_6)
        Me.tabControlNC2.Controls.Add(Me.TabPage_7)
        Me.tabControlNC2.Controls.Add(Me.TabPage_8)
        Me.tabControlNC2.Controls.Add(Me.TabPage_9)
        Me.tabControlNC2.Controls.Add(Me.TabPage_10)
        Me.tabControlNC2.Controls.Add(Me.TabPage_11)
        Me.tabControlNC2.Controls.Add(Me.TabPage_13)
        Me.tabControlNC2.Controls.Add(Me.TabPage_14)
        Me.tabControlNC2.Controls.Add(Me.TabPage_15)
        Me.tabControlNC2.Controls.Add(Me.TabPage_16)
        Me.tabControlNC2.Controls.Add(Me.TabPage4)
        Me.tabControlNC2.Controls.Add(Me.TabPage8)
        Me.tabControlNC2.Controls.Add(Me.TabPage9)
        Me.tabControlNC2.Controls.Add(Me.TabPage16)
        Me.tabControlNC2.Controls.Add(Me.ChartTab)
        Me.tabControlNC2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tabControlNC2.Name = "tabControlNC2"
        Me.panelNC45.Name = "panelNC45"
        Me.headingUnderline21.Name = "headingUnderline21"
        '
        'tabPage2
        '
        Me.tabPage2.Name = "tabPage2"
        Me.tabPage2.Size = New System.Drawing.Size(600, 450)
        Me.label22.Name = "label22"
        Me.label43.Name = "label43"
        Me.label42.Name = "label42"
        Me.label24.Name = "label24"
        Me.label23.Name = "label23"
        '
        'tabPage7
        '
        Me.tabPage7.Name = "tabPage7"
        Me.tabPage7.Size = New System.Drawing.Size(600, 450)
        Me.label104.Name = "label104"
        Me.btnNumberMajorTicksX.Name = "btnNumberMajorTicksX"
        Me.btnNumberMajorTicksY.Name = "btnNumberMajorTicksY"
        Me.btnExtendYAxis.Name = "btnExtendYAxis"
        Me.btnExtendXAxis.Name = "btnExtendXAxis"
        Me.panelNC4.Name = "panelNC4"
        Me.labelNC13.Name = "labelNC13"
        Me.labelNC15.Name = "labelNC15"
        Me.labelNC1.Name = "labelNC1"
        Me.panelNC16.Name = "panelNC16"
        Me.headingUnderline13.Name = "headingUnderline13"
        Me.labelNC9.Name = "labelNC9"
        Me.dropDownScaleX.Name = "dropDownScaleX"
        Me.panelNC41.Name = "panelNC41"
        Me.label50.Name = "label50"
        Me.dropDownLogBaseX.Name = "dropDownLogBaseX"
        Me.dropDownLogFormatX.Name = "dropDownLogFormatX"
        Me.label153.Name = "label153"
        Me.labelNC18.Name = "labelNC18"
        Me.panelNC18.Name = "panelNC18"
        Me.headingUnderline4.Name = "headingUnderline4"
        Me.panelNC20.Name = "panelNC20"
        Me.headingUnderline18.Name = "headingUnderline18"
        Me.labelNC17.Name = "labelNC17"
        Me.dropDownScaleY.Name = "dropDownScaleY"
        Me.panelNC29.Name = "panelNC29"
        Me.label47.Name = "label47"
        Me.dropDownLogBaseY.Name = "dropDownLogBaseY"
        Me.dropDownLogFormatY.Name = "dropDownLogFormatY"
        Me.label51.Name = "label51"
        Me.labelNC19.Name = "labelNC19"
        Me.labelNC20.Name = "labelNC20"
        Me.labelNC21.Name = "labelNC21"
        Me.panelNC43.Name = "panelNC43"
        Me.btnNumberMinorTicksY.Name = "btnNumberMinorTicksY"
        Me.headingUnderline20.Name = "headingUnderline20"
        Me.headingLine1.Name = "headingLine1"
        Me.panel17.Name = "panel17"
        Me.headingUnderline16.Name = "headingUnderline16"
        Me.btnLegendOrderDown.Name = "btnLegendOrderDown"
        Me.btnLegendOrderUp.Name = "btnLegendOrderUp"
        Me.label107.Name = "label107"
        Me.btnLegendEntryOrderDown.Name = "btnLegendEntryOrderDown"
        Me.btnLegendEntryOrderUp.Name = "btnLegendEntryOrderUp"
        Me.listBoxLegendEntryOrder.Name = "listBoxLegendEntryOrder"
        Me.btnDeleteLine.Name = "btnDeleteLine"
        Me.btnDeleteSymbol.Name = "btnDeleteSymbol"
        Me.btnDeleteComment.Name = "btnDeleteComment"
        Me.panelNC66.Name = "panelNC66"
        Me.btnPaintDown.Name = "btnPaintDown"
        Me.btnPaintUp.Name = "btnPaintUp"
        Me.listBoxDrawOrder.Name = "listBoxDrawOrder"
        Me.label111.Name = "label111"
        Me.headingLine4.Name = "headingLine4"
        Me.btnPaintLast.Name = "btnPaintLast"
        Me.btnPaintFirst.Name = "btnPaintFirst"
        Me.label108.Name = "label108"
        Me.comboXAxisMax.Name = "comboXAxisMax"
        Me.comboXAxisMin.Name = "comboXAxisMin"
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
        Me.checkConnectFill.Name = "checkConnectFill"
        Me.dropDownFillToLoess.Name = "dropDownFillToLoess"
        Me.dropDownFillToConnect.Name = "dropDownFillToConnect"
        Me.dropDownFillToPoly.Name = "dropDownFillToPoly"
        Me.dropDownFillToLinReg.Name = "dropDownFillToLinReg"
        Me.dropDownFillToMedSmooth.Name = "dropDownFillToMedSmooth"
        Me.dropDownFillToSpline.Name = "dropDownFillToSpline"
        Me.spinLoessPolyOrder.Name = "spinLoessPolyOrder"
        Me.spinLoessPolyOrder.Maximum = 100000
        Me.spinLoessPolyOrder.Minimum = -100000
        Me.spinSplineDerivatives.Name = "spinSplineDerivatives"
        Me.spinSplineDerivatives.Maximum = 100000
        Me.spinSplineDerivatives.Minimum = -100000
        Me.panelNC168.Name = "panelNC168"
        Me.panelNC180.Name = "panelNC180"
        Me.headingLinRegEstimation.Name = "headingLinRegEstimation"
        Me.panelRefLineSingle.Name = "panelRefLineSingle"
        Me.btnLine45.Name = "btnLine45"
        Me.headingUnderline24.Name = "headingUnderline24"
        Me.checkLine45.Name = "checkLine45"
        Me.panelNC116.Name = "panelNC116"
        Me.dropDownLine45Fill.Name = "dropDownLine45Fill"
        Me.checkLine45Fill.Name = "checkLine45Fill"
        Me.btnLine45Fill.Name = "btnLine45Fill"
        Me.spinLine45FillTransparency.Name = "spinLine45FillTransparency"
        Me.spinLine45FillTransparency.Maximum = 100000
        Me.spinLine45FillTransparency.Minimum = -100000
        Me.labelNC69.Name = "labelNC69"
        Me.panelNC124.Name = "panelNC124"
        Me.panelNC125.Name = "panelNC125"
        Me.labelNC70.Name = "labelNC70"
        Me.dropDownDataLabelPosition.Name = "dropDownDataLabelPosition"
        Me.btnDataLabelLayout.Name = "btnDataLabelLayout"
        Me.btnDataLabelFont.Name = "btnDataLabelFont"
        Me.checkDataLabels.Name = "checkDataLabels"
        Me.headingDataPointLabels.Name = "headingDataPointLabels"
        Me.checkDataLabelSizeOverride.Name = "checkDataLabelSizeOverride"
        Me.checkDataLabelColorOverride.Name = "checkDataLabelColorOverride"
        Me.buttonNC1.Name = "buttonNC1"
        Me.checkCancelInteractive.Name = "checkCancelInteractive"
        Me.btnYErrorBarsLineFmt.Name = "btnYErrorBarsLineFmt"
        Me.checkYErrorBars.Name = "checkYErrorBars"
        Me.checkXErrorBars.Name = "checkXErrorBars"
        '
        'shapeContainer2
        '
        Me.shapeContainer2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.shapeContainer2.Name = "shapeContainer2"
        Me.rectangleShape1.Parent = Me.shapeContainer2
        Me.Shape1.Parent = Me.shapeContainer2
        Me.shapeContainer2.Size = New System.Drawing.Size(600, 300)
        Me.checkYCrossbars.Name = "checkYCrossbars"
        Me.panelNC123.Name = "panelNC123"
        Me.spinYErrorBarCrossbarPercentWidth.Name = "spinYErrorBarCrossbarPercentWidth"
        Me.spinYErrorBarCrossbarPercentWidth.Maximum = 100000
        Me.spinYErrorBarCrossbarPercentWidth.Minimum = -100000
        Me.labelNC109.Name = "labelNC109"
        Me.btnXErrorBarsLineFmt.Name = "btnXErrorBarsLineFmt"
        Me.spinXErrorBarCrossbarPercentWidth.Name = "spinXErrorBarCrossbarPercentWidth"
        Me.spinXErrorBarCrossbarPercentWidth.Maximum = 100000
        Me.spinXErrorBarCrossbarPercentWidth.Minimum = -100000
        Me.checkXCrossbars.Name = "checkXCrossbars"
        Me.dropDownErrorXDirection.Name = "dropDownErrorXDirection"
        Me.checkDataBarsLeft.Name = "checkDataBarsLeft"
        Me.checkDataBarsRight.Name = "checkDataBarsRight"
        Me.checkDataBarsTop.Name = "checkDataBarsTop"
        Me.checkDataBarsBottom.Name = "checkDataBarsBottom"
        Me.checkDataTicksLeft.Name = "checkDataTicksLeft"
        Me.checkDataLinesLeft.Name = "checkDataLinesLeft"
        Me.checkDataLinesTop.Name = "checkDataLinesTop"
        Me.checkDotPlotHort.Name = "checkDotPlotHort"
        Me.checkDotPlotVert.Name = "checkDotPlotVert"
        Me.checkHMean.Name = "checkHMean"
        Me.checkVMean.Name = "checkVMean"
        Me.panel49.Name = "panel49"
        Me.panel48.Name = "panel48"
        Me.checkDataLinesRight.Name = "checkDataLinesRight"
        Me.checkDataLinesBottom.Name = "checkDataLinesBottom"
        Me.panelNC7.Name = "panelNC7"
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
        Me.btnTopMinorTick.Name = "btnTopMinorTick"
        Me.btnTopMajorTick.Name = "btnTopMajorTick"
        Me.btnLeftMajorTick.Name = "btnLeftMajorTick"
        Me.btnLeftMinorTick.Name = "btnLeftMinorTick"
        Me.btnLeftRefLabFont.Name = "btnLeftRefLabFont"
        Me.btnBottomRefLabFont.Name = "btnBottomRefLabFont"
        Me.btnDataTicksTop.Name = "btnDataTicksTop"
        Me.checkDataTicksTop.Name = "checkDataTicksTop"
        Me.btnDataTicksLeft.Name = "btnDataTicksLeft"
        Me.checkDataTicksRight.Name = "checkDataTicksRight"
        Me.checkDataTicksBottom.Name = "checkDataTicksBottom"
        '
        'tabPage_5
        '
        Me.tabPage_5.Controls.Add(Me.tabPanel5)
        Me.tabPage_5.Controls.Add(Me.TabPanel_5)
        Me.tabPage_5.Name = "tabPage_5"
        Me.tabPage_5.Size = New System.Drawing.Size(600, 450)
        Me.tabButton11.Name = "tabButton11"
        '
        'tabPanel5
        '
        Me.tabPanel5.Controls.Add(Me.label39)
        Me.tabPanel5.Controls.Add(Me.btnOrderDownHort)
        Me.tabPanel5.Controls.Add(Me.btnOrderUpHort)
        Me.tabPanel5.Controls.Add(Me.listBoxBorderOrderHort)
        Me.tabPanel5.Controls.Add(Me.btnPetalLine)
        Me.tabPanel5.Controls.Add(Me.spinSunXBins)
        Me.tabPanel5.Controls.Add(Me.spinSunYBins)
        Me.tabPanel5.Controls.Add(Me.spinSunMaxPetals)
        Me.tabPanel5.Controls.Add(Me.spinSunZBins)
        Me.tabPanel5.Controls.Add(Me.checkShowSymbols)
        Me.tabPanel5.Controls.Add(Me.panelNC159)
        Me.tabPanel5.Controls.Add(Me.headingUnderline8)
        Me.tabPanel5.Controls.Add(Me.labelNC4)
        Me.tabPanel5.Controls.Add(Me.labelNC5)
        Me.tabPanel5.Controls.Add(Me.labelNC7)
        Me.tabPanel5.Controls.Add(Me.labelNC8)
        Me.tabPanel5.Controls.Add(Me.labelNC12)
        Me.tabPanel5.Controls.Add(Me.labelNC26)
        Me.tabPanel5.Controls.Add(Me.labelNC42)
        Me.tabPanel5.Controls.Add(Me.labelNC45)
        Me.tabPanel5.Controls.Add(Me.labelNC56)
        Me.tabPanel5.Controls.Add(Me.panelNC45)
        Me.tabPanel5.Controls.Add(Me.headingUnderline21)
        Me.tabPanel5.Controls.Add(Me.label22)
        Me.tabPanel5.Controls.Add(Me.label43)
        Me.tabPanel5.Controls.Add(Me.label42)
        Me.tabPanel5.Controls.Add(Me.label24)
        Me.tabPanel5.Controls.Add(Me.label23)
        Me.tabPanel5.Controls.Add(Me.label104)
        Me.tabPanel5.Controls.Add(Me.btnNumberMajorTicksX)
        Me.tabPanel5.Controls.Add(Me.btnNumberMajorTicksY)
        Me.tabPanel5.Controls.Add(Me.btnExtendYAxis)
        Me.tabPanel5.Controls.Add(Me.btnExtendXAxis)
        Me.tabPanel5.Controls.Add(Me.panelNC4)
        Me.tabPanel5.Controls.Add(Me.labelNC13)
        Me.tabPanel5.Controls.Add(Me.labelNC15)
        Me.tabPanel5.Controls.Add(Me.labelNC1)
        Me.tabPanel5.Controls.Add(Me.panelNC16)
        Me.tabPanel5.Controls.Add(Me.headingUnderline13)
        Me.tabPanel5.Controls.Add(Me.labelNC9)
        Me.tabPanel5.Controls.Add(Me.dropDownScaleX)
        Me.tabPanel5.Controls.Add(Me.panelNC41)
        Me.tabPanel5.Controls.Add(Me.label50)
        Me.tabPanel5.Controls.Add(Me.dropDownLogBaseX)
        Me.tabPanel5.Controls.Add(Me.dropDownLogFormatX)
        Me.tabPanel5.Controls.Add(Me.label153)
        Me.tabPanel5.Controls.Add(Me.labelNC18)
        Me.tabPanel5.Controls.Add(Me.panelNC18)
        Me.tabPanel5.Controls.Add(Me.headingUnderline4)
        Me.tabPanel5.Controls.Add(Me.panelNC20)
        Me.tabPanel5.Controls.Add(Me.headingUnderline18)
        Me.tabPanel5.Controls.Add(Me.labelNC17)
        Me.tabPanel5.Controls.Add(Me.dropDownScaleY)
        Me.tabPanel5.Controls.Add(Me.panelNC29)
        Me.tabPanel5.Controls.Add(Me.label47)
        Me.tabPanel5.Controls.Add(Me.dropDownLogBaseY)
        Me.tabPanel5.Controls.Add(Me.dropDownLogFormatY)
        Me.tabPanel5.Controls.Add(Me.label51)
        Me.tabPanel5.Controls.Add(Me.labelNC19)
        Me.tabPanel5.Controls.Add(Me.labelNC20)
        Me.tabPanel5.Controls.Add(Me.labelNC21)
        Me.tabPanel5.Controls.Add(Me.panelNC43)
        Me.tabPanel5.Controls.Add(Me.btnNumberMinorTicksY)
        Me.tabPanel5.Controls.Add(Me.headingUnderline20)
        Me.tabPanel5.Controls.Add(Me.headingLine1)
        Me.tabPanel5.Controls.Add(Me.panel17)
        Me.tabPanel5.Controls.Add(Me.headingUnderline16)
        Me.tabPanel5.Controls.Add(Me.btnLegendOrderDown)
        Me.tabPanel5.Controls.Add(Me.btnLegendOrderUp)
        Me.tabPanel5.Controls.Add(Me.label107)
        Me.tabPanel5.Controls.Add(Me.btnLegendEntryOrderDown)
        Me.tabPanel5.Controls.Add(Me.btnLegendEntryOrderUp)
        Me.tabPanel5.Controls.Add(Me.listBoxLegendEntryOrder)
        Me.tabPanel5.Controls.Add(Me.btnDeleteLine)
        Me.tabPanel5.Controls.Add(Me.btnDeleteSymbol)
        Me.tabPanel5.Controls.Add(Me.btnDeleteComment)
        Me.tabPanel5.Controls.Add(Me.panelNC66)
        Me.tabPanel5.Controls.Add(Me.btnPaintDown)
        Me.tabPanel5.Controls.Add(Me.btnPaintUp)
        Me.tabPanel5.Controls.Add(Me.listBoxDrawOrder)
        Me.tabPanel5.Controls.Add(Me.label111)
        Me.tabPanel5.Controls.Add(Me.headingLine4)
        Me.tabPanel5.Controls.Add(Me.btnPaintLast)
        Me.tabPanel5.Controls.Add(Me.btnPaintFirst)
        Me.tabPanel5.Controls.Add(Me.label108)
        Me.tabPanel5.Controls.Add(Me.comboXAxisMax)
        Me.tabPanel5.Controls.Add(Me.comboXAxisMin)
        Me.tabPanel5.Controls.Add(Me.comboYAxisMax)
        Me.tabPanel5.Controls.Add(Me.comboYAxisMin)
        Me.tabPanel5.Controls.Add(Me.comboXLineMax)
        Me.tabPanel5.Controls.Add(Me.comboXLineMin)
        Me.tabPanel5.Controls.Add(Me.comboYLineMax)
        Me.tabPanel5.Controls.Add(Me.comboYLineMin)
        Me.tabPanel5.Controls.Add(Me.comboYCrossesXLeft)
        Me.tabPanel5.Controls.Add(Me.comboYCrossesXRight)
        Me.tabPanel5.Controls.Add(Me.comboXCrossesYTop)
        Me.tabPanel5.Controls.Add(Me.comboXCrossesYBottom)
        Me.tabPanel5.Controls.Add(Me.comboXGrid2)
        Me.tabPanel5.Controls.Add(Me.comboYGrid2)
        Me.tabPanel5.Controls.Add(Me.checkConnectFill)
        Me.tabPanel5.Controls.Add(Me.dropDownFillToLoess)
        Me.tabPanel5.Controls.Add(Me.dropDownFillToConnect)
        Me.tabPanel5.Controls.Add(Me.dropDownFillToPoly)
        Me.tabPanel5.Controls.Add(Me.dropDownFillToLinReg)
        Me.tabPanel5.Controls.Add(Me.dropDownFillToMedSmooth)
        Me.tabPanel5.Controls.Add(Me.dropDownFillToSpline)
        Me.tabPanel5.Controls.Add(Me.spinLoessPolyOrder)
        Me.tabPanel5.Controls.Add(Me.spinSplineDerivatives)
        Me.tabPanel5.Controls.Add(Me.panelNC168)
        Me.tabPanel5.Controls.Add(Me.panelNC180)
        Me.tabPanel5.Controls.Add(Me.headingLinRegEstimation)
        Me.tabPanel5.Controls.Add(Me.panelRefLineSingle)
        Me.tabPanel5.Controls.Add(Me.btnLine45)
        Me.tabPanel5.Controls.Add(Me.headingUnderline24)
        Me.tabPanel5.Controls.Add(Me.checkLine45)
        Me.tabPanel5.Controls.Add(Me.panelNC116)
        Me.tabPanel5.Controls.Add(Me.dropDownLine45Fill)
        Me.tabPanel5.Controls.Add(Me.checkLine45Fill)
        Me.tabPanel5.Controls.Add(Me.btnLine45Fill)
        Me.tabPanel5.Controls.Add(Me.spinLine45FillTransparency)
        Me.tabPanel5.Controls.Add(Me.labelNC69)
        Me.tabPanel5.Controls.Add(Me.panelNC124)
        Me.tabPanel5.Controls.Add(Me.panelNC125)
        Me.tabPanel5.Controls.Add(Me.labelNC70)
        Me.tabPanel5.Controls.Add(Me.dropDownDataLabelPosition)
        Me.tabPanel5.Controls.Add(Me.btnDataLabelLayout)
        Me.tabPanel5.Controls.Add(Me.btnDataLabelFont)
        Me.tabPanel5.Controls.Add(Me.checkDataLabels)
        Me.tabPanel5.Controls.Add(Me.headingDataPointLabels)
        Me.tabPanel5.Controls.Add(Me.checkDataLabelSizeOverride)
        Me.tabPanel5.Controls.Add(Me.checkDataLabelColorOverride)
        Me.tabPanel5.Controls.Add(Me.buttonNC1)
        Me.tabPanel5.Controls.Add(Me.checkCancelInteractive)
        Me.tabPanel5.Controls.Add(Me.btnYErrorBarsLineFmt)
        Me.tabPanel5.Controls.Add(Me.checkYErrorBars)
        Me.tabPanel5.Controls.Add(Me.checkXErrorBars)
        Me.tabPanel5.Controls.Add(Me.checkYCrossbars)
        Me.tabPanel5.Controls.Add(Me.panelNC123)
        Me.tabPanel5.Controls.Add(Me.spinYErrorBarCrossbarPercentWidth)
        Me.tabPanel5.Controls.Add(Me.labelNC109)
        Me.tabPanel5.Controls.Add(Me.btnXErrorBarsLineFmt)
        Me.tabPanel5.Controls.Add(Me.spinXErrorBarCrossbarPercentWidth)
        Me.tabPanel5.Controls.Add(Me.checkXCrossbars)
        Me.tabPanel5.Controls.Add(Me.dropDownErrorXDirection)
        Me.tabPanel5.Controls.Add(Me.checkDataBarsLeft)
        Me.tabPanel5.Controls.Add(Me.checkDataBarsRight)
        Me.tabPanel5.Controls.Add(Me.checkDataBarsTop)
        Me.tabPanel5.Controls.Add(Me.checkDataBarsBottom)
        Me.tabPanel5.Controls.Add(Me.checkDataTicksLeft)
        Me.tabPanel5.Controls.Add(Me.checkDataLinesLeft)
        Me.tabPanel5.Controls.Add(Me.checkDataLinesTop)
        Me.tabPanel5.Controls.Add(Me.checkDotPlotHort)
        Me.tabPanel5.Controls.Add(Me.checkDotPlotVert)
        Me.tabPanel5.Controls.Add(Me.checkHMean)
        Me.tabPanel5.Controls.Add(Me.checkVMean)
        Me.tabPanel5.Controls.Add(Me.panel49)
        Me.tabPanel5.Controls.Add(Me.panel48)
        Me.tabPanel5.Controls.Add(Me.checkDataLinesRight)
        Me.tabPanel5.Controls.Add(Me.checkDataLinesBottom)
        Me.tabPanel5.Controls.Add(Me.panelNC7)
        Me.tabPanel5.Controls.Add(Me.btnLeftAxisLabelFont)
        Me.tabPanel5.Controls.Add(Me.comboLeftLabel)
        Me.tabPanel5.Controls.Add(Me.btnTopAxisLabelFont)
        Me.tabPanel5.Controls.Add(Me.comboTopLabel)
        Me.tabPanel5.Controls.Add(Me.checkBottomLabel)
        Me.tabPanel5.Controls.Add(Me.checkRightLabel)
        Me.tabPanel5.Controls.Add(Me.checkLeftLabel)
        Me.tabPanel5.Controls.Add(Me.panel50)
        Me.tabPanel5.Controls.Add(Me.checkRightLine)
        Me.tabPanel5.Controls.Add(Me.checkLeftLine)
        Me.tabPanel5.Controls.Add(Me.btnTopMinorTick)
        Me.tabPanel5.Controls.Add(Me.btnTopMajorTick)
        Me.tabPanel5.Controls.Add(Me.btnLeftMajorTick)
        Me.tabPanel5.Controls.Add(Me.btnLeftMinorTick)
        Me.tabPanel5.Controls.Add(Me.btnLeftRefLabFont)
        Me.tabPanel5.Controls.Add(Me.btnBottomRefLabFont)
        Me.tabPanel5.Controls.Add(Me.btnDataTicksTop)
        Me.tabPanel5.Controls.Add(Me.checkDataTicksTop)
        Me.tabPanel5.Controls.Add(Me.btnDataTicksLeft)
        Me.tabPanel5.Controls.Add(Me.checkDataTicksRight)
        Me.tabPanel5.Controls.Add(Me.checkDataTicksBottom)
        Me.tabPanel5.Controls.Add(Me.tabButton11)
        Me.tabPanel5.Controls.Add(Me.checkMajorTicksRight)
        Me.tabPanel5.Controls.Add(Me.checkMajorTicksLeft)
        Me.tabPanel5.Controls.Add(Me.checkMinorTicksRight)
        Me.tabPanel5.Controls.Add(Me.checkMinorTicksLeft)
        Me.tabPanel5.Controls.Add(Me.checkTickLabelsRight)
        Me.tabPanel5.Controls.Add(Me.checkTickLabelsLeft)
        Me.tabPanel5.Controls.Add(Me.checkBottomLine)
        Me.tabPanel5.Controls.Add(Me.checkTopLine)
        Me.tabPanel5.Controls.Add(Me.checkTickLabelsBottom)
        Me.tabPanel5.Controls.Add(Me.checkTickLabelsTop)
        Me.tabPanel5.Controls.Add(Me.checkMajorTicksBottom)
        Me.tabPanel5.Controls.Add(Me.checkMajorTicksTop)
        Me.tabPanel5.Controls.Add(Me.checkMinorTicksBottom)
        Me.tabPanel5.Controls.Add(Me.checkMinorTicksTop)
        Me.tabPanel5.Controls.Add(Me.checkTopLabel)
        Me.tabPanel5.Controls.Add(Me.panelNC19)
        Me.tabPanel5.Controls.Add(Me.btnLeftAxisLine)
        Me.tabPanel5.Controls.Add(Me.btnBottomAxisLine)
        Me.tabPanel5.Controls.Add(Me.btnLine2Vert)
        Me.tabPanel5.Controls.Add(Me.btnLine1Vert)
        Me.tabPanel5.Controls.Add(Me.btnGridMinorV)
        Me.tabPanel5.Controls.Add(Me.btnGridMajorV)
        Me.tabPanel5.Controls.Add(Me.btnLine2Hort)
        Me.tabPanel5.Controls.Add(Me.btnLine1Hort)
        Me.tabPanel5.Controls.Add(Me.btnGridMinorH)
        Me.tabPanel5.Controls.Add(Me.btnGridMajorH)
        Me.tabPanel5.Controls.Add(Me.btnLinRegYXLineFmt)
        Me.tabPanel5.Controls.Add(Me.btnHMean)
        Me.tabPanel5.Controls.Add(Me.btnVMean)
        Me.tabPanel5.Controls.Add(Me.btnConnect)
        Me.tabPanel5.Controls.Add(Me.btnSpline)
        Me.tabPanel5.Controls.Add(Me.btnMedSmooth)
        Me.tabPanel5.Controls.Add(Me.btnLOESS)
        Me.tabPanel5.Controls.Add(Me.btnPolyLine)
        Me.tabPanel5.Controls.Add(Me.btnCLLineFmt)
        Me.tabPanel5.Controls.Add(Me.btnPLLineFmt)
        Me.tabPanel5.Controls.Add(Me.btnResidsFmt)
        Me.tabPanel5.Controls.Add(Me.headingLinReg)
        Me.tabPanel5.Controls.Add(Me.panelNC27)
        Me.tabPanel5.Controls.Add(Me.panelNC17)
        Me.tabPanel5.Controls.Add(Me.panelNC33)
        Me.tabPanel5.Controls.Add(Me.label56)
        Me.tabPanel5.Controls.Add(Me.label16)
        Me.tabPanel5.Controls.Add(Me.headingUnderline35)
        Me.tabPanel5.Controls.Add(Me.panelNC30)
        Me.tabPanel5.Controls.Add(Me.headingUnderline34)
        Me.tabPanel5.Controls.Add(Me.panelNC21)
        Me.tabPanel5.Controls.Add(Me.headingUnderline33)
        Me.tabPanel5.Controls.Add(Me.label141)
        Me.tabPanel5.Controls.Add(Me.label144)
        Me.tabPanel5.Controls.Add(Me.btnTopLabelShift)
        Me.tabPanel5.Controls.Add(Me.btnLeftLabelShift)
        Me.tabPanel5.Controls.Add(Me.btnTitleBottom2Shift)
        Me.tabPanel5.Controls.Add(Me.btnTitleTop1Shift)
        Me.tabPanel5.Controls.Add(Me.btnTitleBottom1Shift)
        Me.tabPanel5.Controls.Add(Me.btnTitleTop2Shift)
        Me.tabPanel5.Controls.Add(Me.btnLeftRefLabShift)
        Me.tabPanel5.Controls.Add(Me.btnBottomRefLabShift)
        Me.tabPanel5.Controls.Add(Me.btnLegendShift)
        Me.tabPanel5.Controls.Add(Me.panel1)
        Me.tabPanel5.Controls.Add(Me.label150)
        Me.tabPanel5.Controls.Add(Me.label149)
        Me.tabPanel5.Controls.Add(Me.label14)
        Me.tabPanel5.Controls.Add(Me.headingUnderline11)
        Me.tabPanel5.Controls.Add(Me.panelNC9)
        Me.tabPanel5.Controls.Add(Me.btnBottomLabelShift)
        Me.tabPanel5.Controls.Add(Me.comboBottomLabel)
        Me.tabPanel5.Controls.Add(Me.checkLOESS)
        Me.tabPanel5.Controls.Add(Me.checkPoly)
        Me.tabPanel5.Controls.Add(Me.checkCLLine)
        Me.tabPanel5.Controls.Add(Me.checkPLLine)
        Me.tabPanel5.Controls.Add(Me.checkResids)
        Me.tabPanel5.Controls.Add(Me.comboLegend)
        Me.tabPanel5.Controls.Add(Me.btnLegendFont)
        Me.tabPanel5.Controls.Add(Me.btnTitleTop1Font)
        Me.tabPanel5.Controls.Add(Me.checkLegend)
        Me.tabPanel5.Controls.Add(Me.checkTitleTop1)
        Me.tabPanel5.Controls.Add(Me.btnTitleBottom2Font)
        Me.tabPanel5.Controls.Add(Me.btnTitleTop2Font)
        Me.tabPanel5.Controls.Add(Me.comboTitleBottom2)
        Me.tabPanel5.Controls.Add(Me.checkTitleTop2)
        Me.tabPanel5.Controls.Add(Me.comboTitleBottom1)
        Me.tabPanel5.Controls.Add(Me.comboTitleTop2)
        Me.tabPanel5.Controls.Add(Me.checkTitleBottom2)
        Me.tabPanel5.Controls.Add(Me.checkTitleBottom1)
        Me.tabPanel5.Controls.Add(Me.comboTitleTop1)
        Me.tabPanel5.Controls.Add(Me.btnTitleBottom1Font)
        Me.tabPanel5.Controls.Add(Me.btnInteriorFill)
        Me.tabPanel5.Controls.Add(Me.btnBackgroundFill)
        Me.tabPanel5.Controls.Add(Me.checkBoxPlotHort)
        Me.tabPanel5.Controls.Add(Me.checkBoxPlotVert)
        Me.tabPanel5.Controls.Add(Me.checkMajorGridX)
        Me.tabPanel5.Controls.Add(Me.checkMinorGridX)
        Me.tabPanel5.Controls.Add(Me.checkLine1Hort)
        Me.tabPanel5.Controls.Add(Me.checkLine2Vert)
        Me.tabPanel5.Controls.Add(Me.checkMajorGridY)
        Me.tabPanel5.Controls.Add(Me.checkLine1Vert)
        Me.tabPanel5.Controls.Add(Me.checkMinorGridY)
        Me.tabPanel5.Controls.Add(Me.checkLine2Hort)
        Me.tabPanel5.Controls.Add(Me.btnBottomAxisLabelFont)
        Me.tabPanel5.Controls.Add(Me.panelNC11)
        Me.tabPanel5.Controls.Add(Me.btnRightLabelShift)
        Me.tabPanel5.Controls.Add(Me.comboRightLabel)
        Me.tabPanel5.Controls.Add(Me.btnRightAxisLabelFont)
        Me.tabPanel5.Controls.Add(Me.panel3)
        Me.tabPanel5.Controls.Add(Me.btnRightAxisLine)
        Me.tabPanel5.Controls.Add(Me.btnTopAxisLine)
        Me.tabPanel5.Controls.Add(Me.panelNC34)
        Me.tabPanel5.Controls.Add(Me.btnRightRefLabShift)
        Me.tabPanel5.Controls.Add(Me.btnRightRefLabFont)
        Me.tabPanel5.Controls.Add(Me.panelNC35)
        Me.tabPanel5.Controls.Add(Me.btnTopRefLabShift)
        Me.tabPanel5.Controls.Add(Me.btnTopRefLabFont)
        Me.tabPanel5.Controls.Add(Me.btnRightMinorTick)
        Me.tabPanel5.Controls.Add(Me.btnRightMajorTick)
        Me.tabPanel5.Controls.Add(Me.btnBottomMinorTick)
        Me.tabPanel5.Controls.Add(Me.btnBottomMajorTick)
        Me.tabPanel5.Controls.Add(Me.btnTitleRight2Shift)
        Me.tabPanel5.Controls.Add(Me.comboTitleRight2)
        Me.tabPanel5.Controls.Add(Me.btnTitleRight2Font)
        Me.tabPanel5.Controls.Add(Me.btnTitleRight1Shift)
        Me.tabPanel5.Controls.Add(Me.comboTitleRight1)
        Me.tabPanel5.Controls.Add(Me.btnTitleRight1Font)
        Me.tabPanel5.Controls.Add(Me.checkTitleRight1)
        Me.tabPanel5.Controls.Add(Me.checkTitleRight2)
        Me.tabPanel5.Controls.Add(Me.btnTitleLeft2Shift)
        Me.tabPanel5.Controls.Add(Me.comboTitleLeft2)
        Me.tabPanel5.Controls.Add(Me.btnTitleLeft2Font)
        Me.tabPanel5.Controls.Add(Me.btnTitleLeft1Shift)
        Me.tabPanel5.Controls.Add(Me.comboTitleLeft1)
        Me.tabPanel5.Controls.Add(Me.btnTitleLeft1Font)
        Me.tabPanel5.Controls.Add(Me.checkTitleLeft1)
        Me.tabPanel5.Controls.Add(Me.checkTitleLeft2)
        Me.tabPanel5.Controls.Add(Me.panel12)
        Me.tabPanel5.Controls.Add(Me.headingUnderline14)
        Me.tabPanel5.Controls.Add(Me.label146)
        Me.tabPanel5.Controls.Add(Me.label151)
        Me.tabPanel5.Controls.Add(Me.label160)
        Me.tabPanel5.Controls.Add(Me.label161)
        Me.tabPanel5.Controls.Add(Me.spinBorderTop)
        Me.tabPanel5.Controls.Add(Me.spinBorderBottom)
        Me.tabPanel5.Controls.Add(Me.spinBorderRight)
        Me.tabPanel5.Controls.Add(Me.spinBorderLeft)
        Me.tabPanel5.Controls.Add(Me.tabButton12)
        Me.tabPanel5.Controls.Add(Me.panelBlueBorder3)
        Me.tabPanel5.Controls.Add(Me.panelNC40)
        Me.tabPanel5.Controls.Add(Me.headingUnderline17)
        Me.tabPanel5.Controls.Add(Me.labelNC29)
        Me.tabPanel5.Controls.Add(Me.labelNC30)
        Me.tabPanel5.Controls.Add(Me.labelNC31)
        Me.tabPanel5.Controls.Add(Me.labelNC34)
        Me.tabPanel5.Controls.Add(Me.spinLegendMarginLeft)
        Me.tabPanel5.Controls.Add(Me.spinExNumGroups)
        Me.tabPanel5.Controls.Add(Me.radio5)
        Me.tabPanel5.Controls.Add(Me.radio14)
        Me.tabPanel5.Controls.Add(Me.radio9)
        Me.tabPanel5.Controls.Add(Me.radio4)
        Me.tabPanel5.Controls.Add(Me.radio18)
        Me.tabPanel5.Controls.Add(Me.radio13)
        Me.tabPanel5.Controls.Add(Me.radio8)
        Me.tabPanel5.Controls.Add(Me.radio21)
        Me.tabPanel5.Controls.Add(Me.radio20)
        Me.tabPanel5.Controls.Add(Me.radio19)
        Me.tabPanel5.Controls.Add(Me.radio3)
        Me.tabPanel5.Controls.Add(Me.radio2)
        Me.tabPanel5.Controls.Add(Me.radio1)
        Me.tabPanel5.Controls.Add(Me.radio17)
        Me.tabPanel5.Controls.Add(Me.radio16)
        Me.tabPanel5.Controls.Add(Me.radio15)
        Me.tabPanel5.Controls.Add(Me.radio12)
        Me.tabPanel5.Controls.Add(Me.radio11)
        Me.tabPanel5.Controls.Add(Me.radio10)
        Me.tabPanel5.Controls.Add(Me.radio7)
        Me.tabPanel5.Controls.Add(Me.radio6)
        Me.tabPanel5.Controls.Add(Me.spinGLabelSymbolSizeI)
        Me.tabPanel5.Controls.Add(Me.SpinBox1)
        Me.tabPanel5.Controls.Add(Me.Button1)
        Me.tabPanel5.Controls.Add(Me.Panel2)
        Me.tabPanel5.Controls.Add(Me.HeadingUnderline1)
        Me.tabPanel5.Controls.Add(Me.TextBox1)
        Me.tabPanel5.Controls.Add(Me.Label1)
        Me.tabPanel5.Controls.Add(Me.TextBox2)
        Me.tabPanel5.Controls.Add(Me.Label2)
        Me.tabPanel5.Controls.Add(Me.TextBox3)
        Me.tabPanel5.Controls.Add(Me.Label3)
        Me.tabPanel5.Controls.Add(Me.TextBox4)
        Me.tabPanel5.Controls.Add(Me.SplitButton1)
        Me.tabPanel5.Controls.Add(Me.Button2)
        Me.tabPanel5.Controls.Add(Me.Label4)
        Me.tabPanel5.Controls.Add(Me.Label5)
        Me.tabPanel5.Controls.Add(Me.Label6)
        Me.tabPanel5.Controls.Add(Me.Label7)
        Me.tabPanel5.Controls.Add(Me.Label8)
        Me.tabPanel5.Controls.Add(Me.Label9)
        Me.tabPanel5.Controls.Add(Me.Label10)
        Me.tabPanel5.Controls.Add(Me.Button3)
        Me.tabPanel5.Controls.Add(Me.Panel5)
        Me.tabPanel5.Controls.Add(Me.Button4)
        Me.tabPanel5.Controls.Add(Me.TextBox5)
        Me.tabPanel5.Controls.Add(Me.TextBox6)
        Me.tabPanel5.Controls.Add(Me.TextBox7)
        Me.tabPanel5.Controls.Add(Me.SpinBox2)
        Me.tabPanel5.Controls.Add(Me.Label11)
        Me.tabPanel5.Controls.Add(Me.SpinBox3)
        Me.tabPanel5.Controls.Add(Me.SpinBox4)
        Me.tabPanel5.Controls.Add(Me.Label12)
        Me.tabPanel5.Controls.Add(Me.Button5)
        Me.tabPanel5.Controls.Add(Me.Panel6)
        Me.tabPanel5.Controls.Add(Me.Label13)
        Me.tabPanel5.Controls.Add(Me.TextBox8)
        Me.tabPanel5.Controls.Add(Me.Label15)
        Me.tabPanel5.Controls.Add(Me.TextBox9)
        Me.tabPanel5.Controls.Add(Me.Label17)
        Me.tabPanel5.Controls.Add(Me.Label18)
        Me.tabPanel5.Controls.Add(Me.SplitButton2)
        Me.tabPanel5.Controls.Add(Me.HeadingUnderline2)
        Me.tabPanel5.Controls.Add(Me.Label19)
        Me.tabPanel5.Controls.Add(Me.TextBox10)
        Me.tabPanel5.Controls.Add(Me.Button6)
        Me.tabPanel5.Controls.Add(Me.Button7)
        Me.tabPanel5.Controls.Add(Me.Panel7)
        Me.tabPanel5.Controls.Add(Me.HeadingUnderline3)
        Me.tabPanel5.Controls.Add(Me.Button8)
        Me.tabPanel5.Controls.Add(Me.CheckBox1)
        Me.tabPanel5.Controls.Add(Me.dropDownErrorYDirection)
        Me.tabPanel5.Controls.Add(Me.panelYErrorBarFormat)
        Me.tabPanel5.Controls.Add(Me.panelXErrorBarFormat)
        Me.tabPanel5.Controls.Add(Me.comboErrorXConfLevel)
        Me.tabPanel5.Controls.Add(Me.dropDownErrorXType)
        Me.tabPanel5.Controls.Add(Me.comboErrorXMultiplier)
        Me.tabPanel5.Controls.Add(Me.comboErrorYConfLevel)
        Me.tabPanel5.Controls.Add(Me.dropDownErrorYType)
        Me.tabPanel5.Controls.Add(Me.comboErrorYMultiplier)
        Me.tabPanel5.Controls.Add(Me.labelYCenter)
        Me.tabPanel5.Controls.Add(Me.dropDownYCenterType)
        Me.tabPanel5.Controls.Add(Me.labelXCenter)
        Me.tabPanel5.Controls.Add(Me.dropDownXCenterType)
        Me.tabPanel5.Controls.Add(Me.btnRawDataSymbols)
        Me.tabPanel5.Controls.Add(Me.checkShowRawDataSymbols)
        Me.tabPanel5.Controls.Add(Me.dropDownRawDataLoc)
        Me.tabPanel5.Controls.Add(Me.panelCenter)
        Me.tabPanel5.Controls.Add(Me.comboErrorXPercentileHigh)
        Me.tabPanel5.Controls.Add(Me.comboErrorXPercentileLow)
        Me.tabPanel5.Controls.Add(Me.comboErrorYPercentileHigh)
        Me.tabPanel5.Controls.Add(Me.comboErrorYPercentileLow)
        Me.tabPanel5.Controls.Add(Me.dropDownErrorYTypeMedian)
        Me.tabPanel5.Controls.Add(Me.dropDownErrorXTypeMedian)
        Me.tabPanel5.Controls.Add(Me.labelXPerc2)
        Me.tabPanel5.Controls.Add(Me.labelXPerc1)
        Me.tabPanel5.Controls.Add(Me.labelYPerc2)
        Me.tabPanel5.Controls.Add(Me.labelYPerc1)
        Me.tabPanel5.Controls.Add(Me.checkCombineGroups)
        Me.tabPanel5.Controls.Add(Me.checkGLabelCustomLabel)
        Me.tabPanel5.Controls.Add(Me.checkGLabelCustomFont)
        Me.tabPanel5.Controls.Add(Me.checkGLabelCustomLayout)
        Me.tabPanel5.Controls.Add(Me.label179)
        Me.tabPanel5.Controls.Add(Me.label180)
        Me.tabPanel5.Controls.Add(Me.spinGLabelSymbolSize)
        Me.tabPanel5.Controls.Add(Me.headingUnderline39)
        Me.tabPanel5.Controls.Add(Me.label173)
        Me.tabPanel5.Controls.Add(Me.dropDownGLabelColorSource)
        Me.tabPanel5.Controls.Add(Me.panelNC75)
        Me.tabPanel5.Controls.Add(Me.panelNC13)
        Me.tabPanel5.Controls.Add(Me.checkTLabelCustomLayout)
        Me.tabPanel5.Controls.Add(Me.checkTLabelCustomFont)
        Me.tabPanel5.Controls.Add(Me.headingUnderline52)
        Me.tabPanel5.Controls.Add(Me.panel9)
        Me.tabPanel5.Controls.Add(Me.label187)
        Me.tabPanel5.Controls.Add(Me.headingUnderline56)
        Me.tabPanel5.Controls.Add(Me.panel10)
        Me.tabPanel5.Controls.Add(Me.labelNC40)
        Me.tabPanel5.Controls.Add(Me.dropDownTLabelWidthSource)
        Me.tabPanel5.Controls.Add(Me.label191)
        Me.tabPanel5.Controls.Add(Me.dropDownTLabelColorSource)
        Me.tabPanel5.Controls.Add(Me.btnTLabelShift)
        Me.tabPanel5.Controls.Add(Me.btnTLabelFont)
        Me.tabPanel5.Controls.Add(Me.headingUnderline57)
        Me.tabPanel5.Controls.Add(Me.spinTLabelWidthI)
        Me.tabPanel5.Controls.Add(Me.btnTLabelShiftI)
        Me.tabPanel5.Controls.Add(Me.btnTLabelFontI)
        Me.tabPanel5.Controls.Add(Me.spinTLabelLengthI)
        Me.tabPanel5.Controls.Add(Me.checkTLabelCustomLength)
        Me.tabPanel5.Controls.Add(Me.checkTLabelCustomWidth)
        Me.tabPanel5.Controls.Add(Me.spinTLabelLength)
        Me.tabPanel5.Controls.Add(Me.label178)
        Me.tabPanel5.Controls.Add(Me.spinTLabelWidth)
        Me.tabPanel5.Controls.Add(Me.panelNC76)
        Me.tabPanel5.Controls.Add(Me.comboTrendLineLabel)
        Me.tabPanel5.Controls.Add(Me.label185)
        Me.tabPanel5.Controls.Add(Me.panelNC78)
        Me.tabPanel5.Controls.Add(Me.panelNC82)
        Me.tabPanel5.Controls.Add(Me.panelNC86)
        Me.tabPanel5.Controls.Add(Me.panelNC85)
        Me.tabPanel5.Controls.Add(Me.panelNC84)
        Me.tabPanel5.Controls.Add(Me.panelNC90)
        Me.tabPanel5.Controls.Add(Me.panelNC89)
        Me.tabPanel5.Controls.Add(Me.panelNC88)
        Me.tabPanel5.Controls.Add(Me.panelNC87)
        Me.tabPanel5.Controls.Add(Me.panelNC91)
        Me.tabPanel5.Controls.Add(Me.panelNC92)
        Me.tabPanel5.Controls.Add(Me.panel13)
        Me.tabPanel5.Controls.Add(Me.label202)
        Me.tabPanel5.Controls.Add(Me.dropDownVLabelColorSource)
        Me.tabPanel5.Controls.Add(Me.btnVLabelShift)
        Me.tabPanel5.Controls.Add(Me.btnVLabelFont)
        Me.tabPanel5.Controls.Add(Me.headingUnderline60)
        Me.tabPanel5.Controls.Add(Me.panel16)
        Me.tabPanel5.Controls.Add(Me.label208)
        Me.tabPanel5.Controls.Add(Me.dropDownSLabelColorSource)
        Me.tabPanel5.Controls.Add(Me.btnSLabelShift)
        Me.tabPanel5.Controls.Add(Me.btnSLabelFont)
        Me.tabPanel5.Controls.Add(Me.headingUnderline63)
        Me.tabPanel5.Controls.Add(Me.panelNC79)
        Me.tabPanel5.Controls.Add(Me.panelNC81)
        Me.tabPanel5.Controls.Add(Me.panelNC83)
        Me.tabPanel5.Controls.Add(Me.spinVLabelLengthI)
        Me.tabPanel5.Controls.Add(Me.panelNC93)
        Me.tabPanel5.Controls.Add(Me.spinVLabelWidthI)
        Me.tabPanel5.Controls.Add(Me.panelNC94)
        Me.tabPanel5.Controls.Add(Me.btnVLabelShiftI)
        Me.tabPanel5.Controls.Add(Me.panelNC95)
        Me.tabPanel5.Controls.Add(Me.btnVLabelFontI)
        Me.tabPanel5.Controls.Add(Me.label186)
        Me.tabPanel5.Controls.Add(Me.checkVLabCustomLength)
        Me.tabPanel5.Controls.Add(Me.checkVLabCustomWidth)
        Me.tabPanel5.Controls.Add(Me.checkVLabCustomLayout)
        Me.tabPanel5.Controls.Add(Me.checkVLabCustomFont)
        Me.tabPanel5.Controls.Add(Me.headingUnderline58)
        Me.tabPanel5.Controls.Add(Me.panel11)
        Me.tabPanel5.Controls.Add(Me.panelNC96)
        Me.tabPanel5.Controls.Add(Me.spinVLabelWidth)
        Me.tabPanel5.Controls.Add(Me.label192)
        Me.tabPanel5.Controls.Add(Me.spinVLabelLength)
        Me.tabPanel5.Controls.Add(Me.label193)
        Me.tabPanel5.Controls.Add(Me.labelNC54)
        Me.tabPanel5.Controls.Add(Me.dropDownVLabelWidthSource)
        Me.tabPanel5.Controls.Add(Me.headingUnderline59)
        Me.tabPanel5.Controls.Add(Me.panelNC98)
        Me.tabPanel5.Controls.Add(Me.panelNC99)
        Me.tabPanel5.Controls.Add(Me.panelNC102)
        Me.tabPanel5.Controls.Add(Me.btnSLabelShiftI)
        Me.tabPanel5.Controls.Add(Me.panelNC119)
        Me.tabPanel5.Controls.Add(Me.btnSLabelFontI)
        Me.tabPanel5.Controls.Add(Me.label205)
        Me.tabPanel5.Controls.Add(Me.checkSLabCustomLayout)
        Me.tabPanel5.Controls.Add(Me.checkSLabCustomFont)
        Me.tabPanel5.Controls.Add(Me.headingUnderline62)
        Me.tabPanel5.Controls.Add(Me.panel14)
        Me.tabPanel5.Controls.Add(Me.headingUnderline61)
        Me.tabPanel5.Controls.Add(Me.textBoxValueLineLabel)
        Me.tabPanel5.Controls.Add(Me.textBoxRefSymbolLabel)
        Me.tabPanel5.Controls.Add(Me.checkShowByGroups)
        Me.tabPanel5.Controls.Add(Me.radio25)
        Me.tabPanel5.Controls.Add(Me.radio24)
        Me.tabPanel5.Controls.Add(Me.radio23)
        Me.tabPanel5.Controls.Add(Me.radio22)
        Me.tabPanel5.Controls.Add(Me.checkLegendSymbolDisplay)
        Me.tabPanel5.Controls.Add(Me.spinLegendSpacingAfter)
        Me.tabPanel5.Controls.Add(Me.labelNC58)
        Me.tabPanel5.Controls.Add(Me.dropDownLegendEntryOrder)
        Me.tabPanel5.Controls.Add(Me.checkLegendNewColGroup)
        Me.tabPanel5.Controls.Add(Me.label231)
        Me.tabPanel5.Controls.Add(Me.panelNC139)
        Me.tabPanel5.Controls.Add(Me.checkLegendShowTitle2)
        Me.tabPanel5.Controls.Add(Me.panelNC101)
        Me.tabPanel5.Controls.Add(Me.btnLegend2Shift)
        Me.tabPanel5.Controls.Add(Me.comboLegend2)
        Me.tabPanel5.Controls.Add(Me.btnLegend2Font)
        Me.tabPanel5.Controls.Add(Me.checkLegendShowTitle)
        Me.tabPanel5.Controls.Add(Me.checkLegendNewColTrend)
        Me.tabPanel5.Controls.Add(Me.panelNC141)
        Me.tabPanel5.Controls.Add(Me.spinGLabVSpace)
        Me.tabPanel5.Controls.Add(Me.checkLegendVSpaceGroup)
        Me.tabPanel5.Controls.Add(Me.panelNC142)
        Me.tabPanel5.Controls.Add(Me.spinTLabVSpace)
        Me.tabPanel5.Controls.Add(Me.checkLegendVSpaceTrend)
        Me.tabPanel5.Controls.Add(Me.panelNC143)
        Me.tabPanel5.Controls.Add(Me.spinVLabVSpace)
        Me.tabPanel5.Controls.Add(Me.checkLegendVSpaceValue)
        Me.tabPanel5.Controls.Add(Me.panelNC144)
        Me.tabPanel5.Controls.Add(Me.spinRLabVSpace)
        Me.tabPanel5.Controls.Add(Me.checkLegendVSpaceRefSym)
        Me.tabPanel5.Controls.Add(Me.label225)
        Me.tabPanel5.Controls.Add(Me.spinLegendMargBetweenRows)
        Me.tabPanel5.Controls.Add(Me.label174)
        Me.tabPanel5.Controls.Add(Me.listBoxTrendLines)
        Me.tabPanel5.Controls.Add(Me.listBoxLegendExtraSymbols)
        Me.tabPanel5.Controls.Add(Me.listBoxLegendExtraLines)
        Me.tabPanel5.Controls.Add(Me.listBoxGroupLegend)
        Me.tabPanel5.Controls.Add(Me.panelNC97)
        Me.tabPanel5.Controls.Add(Me.label177)
        Me.tabPanel5.Controls.Add(Me.listBoxExtraLines)
        Me.tabPanel5.Controls.Add(Me.listBoxExtraSymbols)
        Me.tabPanel5.Controls.Add(Me.listBoxComment)
        Me.tabPanel5.Controls.Add(Me.panelNC72)
        Me.tabPanel5.Controls.Add(Me.panelNC103)
        Me.tabPanel5.Controls.Add(Me.textBoxLegendTitleGroup)
        Me.tabPanel5.Controls.Add(Me.checkLegendTitleGroup)
        Me.tabPanel5.Controls.Add(Me.btnLegendTitleLayoutGroup)
        Me.tabPanel5.Controls.Add(Me.btnLegendTitleFontGroup)
        Me.tabPanel5.Controls.Add(Me.panelNC114)
        Me.tabPanel5.Controls.Add(Me.btnLegendTitleLayoutTrend)
        Me.tabPanel5.Controls.Add(Me.btnLegendTitleFontTrend)
        Me.tabPanel5.Controls.Add(Me.textBoxLegendTitleTrend)
        Me.tabPanel5.Controls.Add(Me.checkLegendTitleTrend)
        Me.tabPanel5.Controls.Add(Me.panelNC118)
        Me.tabPanel5.Controls.Add(Me.btnLegendTitleLayoutValue)
        Me.tabPanel5.Controls.Add(Me.btnLegendTitleFontValue)
        Me.tabPanel5.Controls.Add(Me.textBoxLegendTitleValue)
        Me.tabPanel5.Controls.Add(Me.checkLegendTitleValue)
        Me.tabPanel5.Controls.Add(Me.panelNC130)
        Me.tabPanel5.Controls.Add(Me.btnLegendTitleLayoutRefSym)
        Me.tabPanel5.Controls.Add(Me.btnLegendTitleFontRefSym)
        Me.tabPanel5.Controls.Add(Me.textBoxLegendTitleRefSym)
        Me.tabPanel5.Controls.Add(Me.checkLegendTitleRefSym)
        Me.tabPanel5.Controls.Add(Me.btnDataTicksBottom)
        Me.tabPanel5.Controls.Add(Me.btnDataTicksRight)
        Me.tabPanel5.Controls.Add(Me.panelNC145)
        Me.tabPanel5.Controls.Add(Me.panelNC146)
        Me.tabPanel5.Controls.Add(Me.panelNC132)
        Me.tabPanel5.Controls.Add(Me.panelNC138)
        Me.tabPanel5.Controls.Add(Me.panelNC147)
        Me.tabPanel5.Controls.Add(Me.panelNC150)
        Me.tabPanel5.Controls.Add(Me.panelNC149)
        Me.tabPanel5.Controls.Add(Me.panelNC148)
        Me.tabPanel5.Controls.Add(Me.btnDataRefLinesBottom)
        Me.tabPanel5.Controls.Add(Me.btnDataRefLinesRight)
        Me.tabPanel5.Controls.Add(Me.btnDataRefLinesTop)
        Me.tabPanel5.Controls.Add(Me.btnDataRefLinesLeft)
        Me.tabPanel5.Controls.Add(Me.panelNC55)
        Me.tabPanel5.Controls.Add(Me.btnDataBarsBottom)
        Me.tabPanel5.Controls.Add(Me.panelNC56)
        Me.tabPanel5.Controls.Add(Me.btnDataBarsTop)
        Me.tabPanel5.Controls.Add(Me.panelNC151)
        Me.tabPanel5.Controls.Add(Me.btnDataBarsLeft)
        Me.tabPanel5.Controls.Add(Me.panelNC152)
        Me.tabPanel5.Controls.Add(Me.btnDataBarsRight)
        Me.tabPanel5.Controls.Add(Me.btnBoxPlotVert)
        Me.tabPanel5.Controls.Add(Me.btnBoxPlotHort)
        Me.tabPanel5.Controls.Add(Me.btnDotPlotHort)
        Me.tabPanel5.Controls.Add(Me.btnDotPlotVert)
        Me.tabPanel5.Controls.Add(Me.panel19)
        Me.tabPanel5.Controls.Add(Me.headingBorderPlotY)
        Me.tabPanel5.Controls.Add(Me.btnHistoHort)
        Me.tabPanel5.Controls.Add(Me.checkHistoVert)
        Me.tabPanel5.Controls.Add(Me.checkHistoHort)
        Me.tabPanel5.Controls.Add(Me.btnHistoVert)
        Me.tabPanel5.Controls.Add(Me.panelNC12)
        Me.tabPanel5.Controls.Add(Me.panelNC6)
        Me.tabPanel5.Controls.Add(Me.panelNC58)
        Me.tabPanel5.Controls.Add(Me.panelNC57)
        Me.tabPanel5.Controls.Add(Me.panelNC60)
        Me.tabPanel5.Controls.Add(Me.panelNC59)
        Me.tabPanel5.Controls.Add(Me.panelNC155)
        Me.tabPanel5.Controls.Add(Me.btnDTraceHort)
        Me.tabPanel5.Controls.Add(Me.panelNC156)
        Me.tabPanel5.Controls.Add(Me.btnDTraceVert)
        Me.tabPanel5.Controls.Add(Me.checkDTraceVert)
        Me.tabPanel5.Controls.Add(Me.checkDTraceHort)
        Me.tabPanel5.Controls.Add(Me.panel21)
        Me.tabPanel5.Controls.Add(Me.headingBorderPlotX)
        Me.tabPanel5.Controls.Add(Me.btnOrderDownVert)
        Me.tabPanel5.Controls.Add(Me.btnOrderUpVert)
        Me.tabPanel5.Controls.Add(Me.listBoxBorderOrderVert)
        Me.tabPanel5.Controls.Add(Me.label37)
        Me.tabPanel5.Controls.Add(Me.PanelBlueBorder1)
        Me.tabPanel5.Controls.Add(Me.TabButtonsPanel)
        Me.tabPanel5.Controls.Add(Me.PanelBlueBorder2)
        Me.tabPanel5.Controls.Add(Me.PanelButtons)
        Me.tabPanel5.Controls.Add(Me.BtnCancel)
        Me.tabPanel5.Controls.Add(Me.BtnOk)
        Me.tabPanel5.Controls.Add(Me.TabButton7)
        Me.tabPanel5.Controls.Add(Me.TabButton10)
        Me.tabPanel5.Controls.Add(Me.TabButton5)
        Me.tabPanel5.Controls.Add(Me.TabButton4)
        Me.tabPanel5.Controls.Add(Me.TabButton6)
        Me.tabPanel5.Controls.Add(Me.TabButton8)
        Me.tabPanel5.Controls.Add(Me.TabButton9)
        Me.tabPanel5.Controls.Add(Me.TabButton3)
        Me.tabPanel5.Controls.Add(Me.TabButton1)
        Me.tabPanel5.Controls.Add(Me.TabButton2)
        Me.tabPanel5.Controls.Add(Me.Panel4)
        Me.tabPanel5.Controls.Add(Me.Panel15)
        Me.tabPanel5.Controls.Add(Me.PanelSunflowers)
        Me.tabPanel5.Controls.Add(Me.Label190)
        Me.tabPanel5.Controls.Add(Me.Label196)
        Me.tabPanel5.Controls.Add(Me.Label197)
        Me.tabPanel5.Controls.Add(Me.Label199)
        Me.tabPanel5.Controls.Add(Me.CheckSunflowers)
        Me.tabPanel5.Controls.Add(Me.CheckLinRegYXLine)
        Me.tabPanel5.Controls.Add(Me.CheckConnect)
        Me.tabPanel5.Controls.Add(Me.CheckSpline)
        Me.tabPanel5.Controls.Add(Me.CheckMedSmooth)
        Me.tabPanel5.Controls.Add(Me.Panel_Buttons)
        Me.tabPanel5.Controls.Add(Me.Btn_Cancel)
        Me.tabPanel5.Controls.Add(Me.Btn_OK)
        Me.tabPanel5.Controls.Add(Me.TabButton_7)
        Me.tabPanel5.Controls.Add(Me.TabButton_10)
        Me.tabPanel5.Controls.Add(Me.TabButton_5)
        Me.tabPanel5.Controls.Add(Me.TabButton_4)
        Me.tabPanel5.Controls.Add(Me.TabButton_6)
        Me.tabPanel5.Controls.Add(Me.TabButton_8)
        Me.tabPanel5.Controls.Add(Me.TabButton_9)
        Me.tabPanel5.Controls.Add(Me.TabButton_3)
        Me.tabPanel5.Controls.Add(Me.TabButton_1)
        Me.tabPanel5.Controls.Add(Me.TabButton_2)
        Me.tabPanel5.Controls.Add(Me.Panel_Sunflowers)
        Me.tabPanel5.Controls.Add(Me.Check_Sunflowers)
        Me.tabPanel5.Controls.Add(Me.Check_LinRegYXLine)
        Me.tabPanel5.Controls.Add(Me.Check_Connect)
        Me.tabPanel5.Controls.Add(Me.Check_Spline)
        Me.tabPanel5.Controls.Add(Me.Check_MedSmooth)
        Me.tabPanel5.Controls.Add(Me.Check_LOESS)
        Me.tabPanel5.Controls.Add(Me.Check_Poly)
        Me.tabPanel5.Controls.Add(Me.Check_CLLine)
        Me.tabPanel5.Controls.Add(Me.Check_PLLine)
        Me.tabPanel5.Controls.Add(Me.Check_Resids)
        Me.tabPanel5.Controls.Add(Me.PanelBlueTop1)
        Me.tabPanel5.Controls.Add(Me.HeadingLine3)
        Me.tabPanel5.Controls.Add(Me.HeadingUnderline27)
        Me.tabPanel5.Controls.Add(Me.HeadingUnderline28)
        Me.tabPanel5.Controls.Add(Me.ComboBoxNC4)
        Me.tabPanel5.Controls.Add(Me.ComboBoxNC5)
        Me.tabPanel5.Controls.Add(Me.Panel33)
        Me.tabPanel5.Controls.Add(Me.CheckBox2)
        Me.tabPanel5.Controls.Add(Me.CheckBox3)
        Me.tabPanel5.Controls.Add(Me.ComboBoxNC6)
        Me.tabPanel5.Controls.Add(Me.Panel35)
        Me.tabPanel5.Controls.Add(Me.CheckBox4)
        Me.tabPanel5.Controls.Add(Me.CheckBox5)
        Me.tabPanel5.Controls.Add(Me.ComboBoxNC7)
        Me.tabPanel5.Controls.Add(Me.Button10)
        Me.tabPanel5.Controls.Add(Me.Combo_Legend)
        Me.tabPanel5.Controls.Add(Me.Btn_LegendFont)
        Me.tabPanel5.Controls.Add(Me.Btn_TitleTop1Font)
        Me.tabPanel5.Controls.Add(Me.Check_Legend)
        Me.tabPanel5.Controls.Add(Me.Check_TitleTop1)
        Me.tabPanel5.Controls.Add(Me.Btn_TitleBottom2Font)
        Me.tabPanel5.Controls.Add(Me.Btn_TitleTop2Font)
        Me.tabPanel5.Controls.Add(Me.Combo_TitleBottom2)
        Me.tabPanel5.Controls.Add(Me.Check_TitleTop2)
        Me.tabPanel5.Controls.Add(Me.Combo_TitleBottom1)
        Me.tabPanel5.Controls.Add(Me.Combo_TitleTop2)
        Me.tabPanel5.Controls.Add(Me.Check_TitleBottom2)
        Me.tabPanel5.Controls.Add(Me.Check_TitleBottom1)
        Me.tabPanel5.Controls.Add(Me.Combo_TitleTop1)
        Me.tabPanel5.Controls.Add(Me.Btn_TitleBottom1Font)
        Me.tabPanel5.Controls.Add(Me.Btn_InteriorFill)
        Me.tabPanel5.Controls.Add(Me.Btn_BackgroundFill)
        Me.tabPanel5.Controls.Add(Me.Check_BoxPlotHort)
        Me.tabPanel5.Controls.Add(Me.Check_BoxPlotVert)
        Me.tabPanel5.Controls.Add(Me.Check_MajorGridX)
        Me.tabPanel5.Controls.Add(Me.Check_MinorGridX)
        Me.tabPanel5.Controls.Add(Me.Check_Line1Hort)
        Me.tabPanel5.Controls.Add(Me.Check_Line2Vert)
        Me.tabPanel5.Controls.Add(Me.Check_MajorGridY)
        Me.tabPanel5.Controls.Add(Me.Check_Line1Vert)
        Me.tabPanel5.Controls.Add(Me.Check_MinorGridY)
        Me.tabPanel5.Controls.Add(Me.Check_Line2Hort)
        Me.tabPanel5.Controls.Add(Me.Check_DataBarsLeft)
        Me.tabPanel5.Controls.Add(Me.Check_DataBarsRight)
        Me.tabPanel5.Controls.Add(Me.Check_DataBarsTop)
        Me.tabPanel5.Controls.Add(Me.Check_DataBarsBottom)
        Me.tabPanel5.Controls.Add(Me.Check_DataTicksLeft)
        Me.tabPanel5.Controls.Add(Me.Check_DataLinesLeft)
        Me.tabPanel5.Controls.Add(Me.Check_DataLinesTop)
        Me.tabPanel5.Controls.Add(Me.Check_DotPlotHort)
        Me.tabPanel5.Controls.Add(Me.Check_DotPlotVert)
        Me.tabPanel5.Controls.Add(Me.Check_HMean)
        Me.tabPanel5.Controls.Add(Me.Check_VMean)
        Me.tabPanel5.Controls.Add(Me.Check_DataLinesRight)
        Me.tabPanel5.Controls.Add(Me.Check_DataLinesBottom)
        Me.tabPanel5.Controls.Add(Me.Btn_LeftAxisLabelFont)
        Me.tabPanel5.Controls.Add(Me.Combo_LeftLabel)
        Me.tabPanel5.Controls.Add(Me.Btn_TopAxisLabelFont)
        Me.tabPanel5.Controls.Add(Me.Combo_TopLabel)
        Me.tabPanel5.Controls.Add(Me.Check_BottomLabel)
        Me.tabPanel5.Controls.Add(Me.Check_RightLabel)
        Me.tabPanel5.Controls.Add(Me.Check_LeftLabel)
        Me.tabPanel5.Controls.Add(Me.Check_RightLine)
        Me.tabPanel5.Controls.Add(Me.Check_LeftLine)
        Me.tabPanel5.Controls.Add(Me.Btn_TopMinorTick)
        Me.tabPanel5.Controls.Add(Me.Btn_TopMajorTick)
        Me.tabPanel5.Controls.Add(Me.Btn_LeftMajorTick)
        Me.tabPanel5.Controls.Add(Me.Btn_LeftMinorTick)
        Me.tabPanel5.Controls.Add(Me.Btn_LeftRefLabFont)
        Me.tabPanel5.Controls.Add(Me.Btn_BottomRefLabFont)
        Me.tabPanel5.Controls.Add(Me.Btn_DataTicksTop)
        Me.tabPanel5.Controls.Add(Me.Check_DataTicksTop)
        Me.tabPanel5.Controls.Add(Me.Btn_DataTicksLeft)
        Me.tabPanel5.Controls.Add(Me.Check_DataTicksRight)
        Me.tabPanel5.Controls.Add(Me.Check_DataTicksBottom)
        Me.tabPanel5.Controls.Add(Me.TabButton_11)
        Me.tabPanel5.Controls.Add(Me.Check_MajorTicksRight)
        Me.tabPanel5.Controls.Add(Me.Check_MajorTicksLeft)
        Me.tabPanel5.Controls.Add(Me.Check_MinorTicksRight)
        Me.tabPanel5.Controls.Add(Me.Check_MinorTicksLeft)
        Me.tabPanel5.Controls.Add(Me.Check_TickLabelsRight)
        Me.tabPanel5.Controls.Add(Me.Check_TickLabelsLeft)
        Me.tabPanel5.Controls.Add(Me.Check_BottomLine)
        Me.tabPanel5.Controls.Add(Me.Check_TopLine)
        Me.tabPanel5.Controls.Add(Me.Check_TickLabelsBottom)
        Me.tabPanel5.Controls.Add(Me.Check_TickLabelsTop)
        Me.tabPanel5.Controls.Add(Me.Check_MajorTicksBottom)
        Me.tabPanel5.Controls.Add(Me.Check_MajorTicksTop)
        Me.tabPanel5.Controls.Add(Me.Check_MinorTicksBottom)
        Me.tabPanel5.Controls.Add(Me.Check_MinorTicksTop)
        Me.tabPanel5.Controls.Add(Me.Check_TopLabel)
        Me.tabPanel5.Controls.Add(Me.Btn_LeftAxisLine)
        Me.tabPanel5.Controls.Add(Me.Btn_BottomAxisLine)
        Me.tabPanel5.Controls.Add(Me.Btn_Line2Vert)
        Me.tabPanel5.Controls.Add(Me.Btn_Line1Vert)
        Me.tabPanel5.Controls.Add(Me.Btn_GridMinorV)
        Me.tabPanel5.Controls.Add(Me.Btn_GridMajorV)
        Me.tabPanel5.Controls.Add(Me.Btn_Line2Hort)
        Me.tabPanel5.Controls.Add(Me.Btn_Line1Hort)
        Me.tabPanel5.Controls.Add(Me.Btn_GridMinorH)
        Me.tabPanel5.Controls.Add(Me.Btn_GridMajorH)
        Me.tabPanel5.Controls.Add(Me.Btn_LinRegYXLineFmt)
        Me.tabPanel5.Controls.Add(Me.Btn_HMean)
        Me.tabPanel5.Controls.Add(Me.Btn_VMean)
        Me.tabPanel5.Controls.Add(Me.Btn_Connect)
        Me.tabPanel5.Controls.Add(Me.Btn_Spline)
        Me.tabPanel5.Controls.Add(Me.Btn_MedSmooth)
        Me.tabPanel5.Controls.Add(Me.Btn_LOESS)
        Me.tabPanel5.Controls.Add(Me.Btn_PolyLine)
        Me.tabPanel5.Controls.Add(Me.Btn_CLLineFmt)
        Me.tabPanel5.Controls.Add(Me.Btn_PLLineFmt)
        Me.tabPanel5.Controls.Add(Me.Btn_ResidsFmt)
        Me.tabPanel5.Controls.Add(Me.Heading_LinReg)
        Me.tabPanel5.Controls.Add(Me.Btn_TopLabelShift)
        Me.tabPanel5.Controls.Add(Me.Btn_LeftLabelShift)
        Me.tabPanel5.Controls.Add(Me.Btn_TitleBottom2Shift)
        Me.tabPanel5.Controls.Add(Me.Btn_TitleTop1Shift)
        Me.tabPanel5.Controls.Add(Me.Btn_TitleBottom1Shift)
        Me.tabPanel5.Controls.Add(Me.Btn_TitleTop2Shift)
        Me.tabPanel5.Controls.Add(Me.Btn_LeftRefLabShift)
        Me.tabPanel5.Controls.Add(Me.Btn_BottomRefLabShift)
        Me.tabPanel5.Controls.Add(Me.Btn_LegendShift)
        Me.tabPanel5.Controls.Add(Me.Btn_BottomLabelShift)
        Me.tabPanel5.Controls.Add(Me.Combo_BottomLabel)
        Me.tabPanel5.Controls.Add(Me.Btn_BottomAxisLabelFont)
        Me.tabPanel5.Controls.Add(Me.Btn_RightLabelShift)
        Me.tabPanel5.Controls.Add(Me.Combo_RightLabel)
        Me.tabPanel5.Controls.Add(Me.Btn_RightAxisLabelFont)
        Me.tabPanel5.Controls.Add(Me.Btn_RightAxisLine)
        Me.tabPanel5.Controls.Add(Me.Btn_TopAxisLine)
        Me.tabPanel5.Controls.Add(Me.Btn_RightRefLabShift)
        Me.tabPanel5.Controls.Add(Me.Btn_RightRefLabFont)
        Me.tabPanel5.Controls.Add(Me.Btn_TopRefLabShift)
        Me.tabPanel5.Controls.Add(Me.Btn_TopRefLabFont)
        Me.tabPanel5.Controls.Add(Me.Btn_RightMinorTick)
        Me.tabPanel5.Controls.Add(Me.Btn_RightMajorTick)
        Me.tabPanel5.Controls.Add(Me.Btn_BottomMinorTick)
        Me.tabPanel5.Controls.Add(Me.Btn_BottomMajorTick)
        Me.tabPanel5.Controls.Add(Me.Btn_TitleRight2Shift)
        Me.tabPanel5.Controls.Add(Me.Combo_TitleRight2)
        Me.tabPanel5.Controls.Add(Me.Btn_TitleRight2Font)
        Me.tabPanel5.Controls.Add(Me.Btn_TitleRight1Shift)
        Me.tabPanel5.Controls.Add(Me.Combo_TitleRight1)
        Me.tabPanel5.Controls.Add(Me.Btn_TitleRight1Font)
        Me.tabPanel5.Controls.Add(Me.Check_TitleRight1)
        Me.tabPanel5.Controls.Add(Me.Check_TitleRight2)
        Me.tabPanel5.Controls.Add(Me.Btn_TitleLeft2Shift)
        Me.tabPanel5.Controls.Add(Me.Combo_TitleLeft2)
        Me.tabPanel5.Controls.Add(Me.Btn_TitleLeft2Font)
        Me.tabPanel5.Controls.Add(Me.Btn_TitleLeft1Shift)
        Me.tabPanel5.Controls.Add(Me.Combo_TitleLeft1)
        Me.tabPanel5.Controls.Add(Me.Btn_TitleLeft1Font)
        Me.tabPanel5.Controls.Add(Me.Check_TitleLeft1)
        Me.tabPanel5.Controls.Add(Me.Check_TitleLeft2)
        Me.tabPanel5.Controls.Add(Me.Spin_BorderTop)
        Me.tabPanel5.Controls.Add(Me.Spin_BorderBottom)
        Me.tabPanel5.Controls.Add(Me.Spin_BorderRight)
        Me.tabPanel5.Controls.Add(Me.Spin_BorderLeft)
        Me.tabPanel5.Controls.Add(Me.TabButton_12)
        Me.tabPanel5.Controls.Add(Me.PanelNC10)
        Me.tabPanel5.Controls.Add(Me.HeadingUnderline12)
        Me.tabPanel5.Controls.Add(Me.LabelNC6)
        Me.tabPanel5.Controls.Add(Me.PanelNC37)
        Me.tabPanel5.Controls.Add(Me.PanelNC32)
        Me.tabPanel5.Controls.Add(Me.PanelNC31)
        Me.tabPanel5.Controls.Add(Me.PanelNC28)
        Me.tabPanel5.Controls.Add(Me.PanelNC15)
        Me.tabPanel5.Controls.Add(Me.PanelNC8)
        Me.tabPanel5.Controls.Add(Me.PanelNC39)
        Me.tabPanel5.Controls.Add(Me.PanelNC38)
        Me.tabPanel5.Controls.Add(Me.PanelNC36)
        Me.tabPanel5.Controls.Add(Me.PanelNC26)
        Me.tabPanel5.Controls.Add(Me.PanelNC25)
        Me.tabPanel5.Controls.Add(Me.PanelNC14)
        Me.tabPanel5.Controls.Add(Me.PanelNC44)
        Me.tabPanel5.Controls.Add(Me.PanelNC42)
        Me.tabPanel5.Controls.Add(Me.PanelNC47)
        Me.tabPanel5.Controls.Add(Me.PanelNC46)
        Me.tabPanel5.Controls.Add(Me.PanelNC52)
        Me.tabPanel5.Controls.Add(Me.PanelNC51)
        Me.tabPanel5.Controls.Add(Me.PanelNC50)
        Me.tabPanel5.Controls.Add(Me.PanelNC49)
        Me.tabPanel5.Controls.Add(Me.PanelNC54)
        Me.tabPanel5.Controls.Add(Me.PanelNC53)
        Me.tabPanel5.Controls.Add(Me.PanelNC61)
        Me.tabPanel5.Controls.Add(Me.PanelNC62)
        Me.tabPanel5.Controls.Add(Me.PanelNC65)
        Me.tabPanel5.Controls.Add(Me.PanelNC64)
        Me.tabPanel5.Controls.Add(Me.PanelNC63)
        Me.tabPanel5.Controls.Add(Me.TabButton_15)
        Me.tabPanel5.Controls.Add(Me.TabButton_14)
        Me.tabPanel5.Controls.Add(Me.TabButton_13)
        Me.tabPanel5.Controls.Add(Me.PanelNC2)
        Me.tabPanel5.Controls.Add(Me.HeadingUnderline5)
        Me.tabPanel5.Controls.Add(Me.PanelNC3)
        Me.tabPanel5.Controls.Add(Me.HeadingUnderline15)
        Me.tabPanel5.Controls.Add(Me.PanelNC23)
        Me.tabPanel5.Controls.Add(Me.HeadingUnderline19)
        Me.tabPanel5.Controls.Add(Me.PanelNC48)
        Me.tabPanel5.Controls.Add(Me.HeadingUnderline22)
        Me.tabPanel5.Controls.Add(Me.PanelNC69)
        Me.tabPanel5.Controls.Add(Me.HeadingUnderline26)
        Me.tabPanel5.Controls.Add(Me.PanelNC74)
        Me.tabPanel5.Controls.Add(Me.HeadingUnderline29)
        Me.tabPanel5.Controls.Add(Me.PanelNC5)
        Me.tabPanel5.Controls.Add(Me.HeadingUnderline36)
        Me.tabPanel5.Controls.Add(Me.PanelNC77)
        Me.tabPanel5.Controls.Add(Me.HeadingUnderline37)
        Me.tabPanel5.Controls.Add(Me.TabButton_16)
        Me.tabPanel5.Controls.Add(Me.LabelNC10)
        Me.tabPanel5.Controls.Add(Me.PanelNC106)
        Me.tabPanel5.Controls.Add(Me.HeadingUnderline46)
        Me.tabPanel5.Controls.Add(Me.LabelNC11)
        Me.tabPanel5.Controls.Add(Me.LabelNC16)
        Me.tabPanel5.Controls.Add(Me.HeadingUnderline42)
        Me.tabPanel5.Controls.Add(Me.Spin_IntTransparency)
        Me.tabPanel5.Controls.Add(Me.Spin_BGTransparency)
        Me.tabPanel5.Controls.Add(Me.Label20)
        Me.tabPanel5.Controls.Add(Me.HeadingUnderline44)
        Me.tabPanel5.Controls.Add(Me.Label162)
        Me.tabPanel5.Controls.Add(Me.Label163)
        Me.tabPanel5.Controls.Add(Me.HeadingUnderline43)
        Me.tabPanel5.Controls.Add(Me.Check_LegendFrame)
        Me.tabPanel5.Controls.Add(Me.PanelNC107)
        Me.tabPanel5.Controls.Add(Me.Btn_LegendFrame)
        Me.tabPanel5.Controls.Add(Me.Spin_LegendTransparency)
        Me.tabPanel5.Controls.Add(Me.Label157)
        Me.tabPanel5.Controls.Add(Me.Btn_LegendFill)
        Me.tabPanel5.Controls.Add(Me.Check_LegendFill)
        Me.tabPanel5.Controls.Add(Me.PanelNC109)
        Me.tabPanel5.Controls.Add(Me.Spin_LegendShiftH)
        Me.tabPanel5.Controls.Add(Me.Spin_LegendShiftV)
        Me.tabPanel5.Controls.Add(Me.Spin_DataWidth)
        Me.tabPanel5.Controls.Add(Me.Spin_DataHeight)
        Me.tabPanel5.Controls.Add(Me.Spin_LegendMarginLeft)
        Me.tabPanel5.Controls.Add(Me.Label167)
        Me.tabPanel5.Controls.Add(Me.Spin_ExNumGroups)
        Me.tabPanel5.Controls.Add(Me.HeadingUnderline50)
        Me.tabPanel5.Controls.Add(Me.Label169)
        Me.tabPanel5.Controls.Add(Me.Panel8)
        Me.tabPanel5.Controls.Add(Me.HeadingUnderline51)
        Me.tabPanel5.Controls.Add(Me.PanelNC1)
        Me.tabPanel5.Controls.Add(Me.PanelNC111)
        Me.tabPanel5.Controls.Add(Me.Radio_5)
        Me.tabPanel5.Controls.Add(Me.Radio_14)
        Me.tabPanel5.Controls.Add(Me.Radio_9)
        Me.tabPanel5.Controls.Add(Me.Radio_4)
        Me.tabPanel5.Controls.Add(Me.Radio_18)
        Me.tabPanel5.Controls.Add(Me.Radio_13)
        Me.tabPanel5.Controls.Add(Me.Radio_8)
        Me.tabPanel5.Controls.Add(Me.Radio_21)
        Me.tabPanel5.Controls.Add(Me.Radio_20)
        Me.tabPanel5.Controls.Add(Me.Radio_19)
        Me.tabPanel5.Controls.Add(Me.Radio_3)
        Me.tabPanel5.Controls.Add(Me.Radio_2)
        Me.tabPanel5.Controls.Add(Me.Radio_1)
        Me.tabPanel5.Controls.Add(Me.Radio_17)
        Me.tabPanel5.Controls.Add(Me.Radio_16)
        Me.tabPanel5.Controls.Add(Me.Radio_15)
        Me.tabPanel5.Controls.Add(Me.Radio_12)
        Me.tabPanel5.Controls.Add(Me.Radio_11)
        Me.tabPanel5.Controls.Add(Me.Radio_10)
        Me.tabPanel5.Controls.Add(Me.Radio_7)
        Me.tabPanel5.Controls.Add(Me.Radio_6)
        Me.tabPanel5.Controls.Add(Me.PanelNC115)
        Me.tabPanel5.Controls.Add(Me.Spin_GLabelSymbolSizeI)
        Me.tabPanel5.Controls.Add(Me.Btn_GLabelFontI)
        Me.tabPanel5.Controls.Add(Me.PanelNC120)
        Me.tabPanel5.Controls.Add(Me.PanelNC127)
        Me.tabPanel5.Controls.Add(Me.HeadingUnderline25)
        Me.tabPanel5.Controls.Add(Me.PanelNC128)
        Me.tabPanel5.Controls.Add(Me.TextBox_RefLineY2)
        Me.tabPanel5.Controls.Add(Me.LabelNC38)
        Me.tabPanel5.Controls.Add(Me.TextBox_RefLineX2)
        Me.tabPanel5.Controls.Add(Me.LabelNC43)
        Me.tabPanel5.Controls.Add(Me.TextBox_RefLineY1)
        Me.tabPanel5.Controls.Add(Me.LabelNC44)
        Me.tabPanel5.Controls.Add(Me.TextBox_RefLineX1)
        Me.tabPanel5.Controls.Add(Me.Btn_RefLine)
        Me.tabPanel5.Controls.Add(Me.Btn_AddLine)
        Me.tabPanel5.Controls.Add(Me.LabelNC2)
        Me.tabPanel5.Controls.Add(Me.LabelNC3)
        Me.tabPanel5.Controls.Add(Me.LabelNC14)
        Me.tabPanel5.Controls.Add(Me.LabelNC47)
        Me.tabPanel5.Controls.Add(Me.LabelNC48)
        Me.tabPanel5.Controls.Add(Me.LabelNC49)
        Me.tabPanel5.Controls.Add(Me.LabelNC46)
        Me.tabPanel5.Controls.Add(Me.PanelNC129)
        Me.tabPanel5.Controls.Add(Me.Btn_AddComment)
        Me.tabPanel5.Controls.Add(Me.PanelNC131)
        Me.tabPanel5.Controls.Add(Me.Btn_CommentFont)
        Me.tabPanel5.Controls.Add(Me.TextBox_Comment)
        Me.tabPanel5.Controls.Add(Me.TextBox_CommentLocationH)
        Me.tabPanel5.Controls.Add(Me.TextBox_CommentLocationV)
        Me.tabPanel5.Controls.Add(Me.Spin_CommentAngle)
        Me.tabPanel5.Controls.Add(Me.Label170)
        Me.tabPanel5.Controls.Add(Me.Spin_CommentShiftV)
        Me.tabPanel5.Controls.Add(Me.Spin_CommentShiftH)
        Me.tabPanel5.Controls.Add(Me.Label172)
        Me.tabPanel5.Controls.Add(Me.Btn_AddSymbol)
        Me.tabPanel5.Controls.Add(Me.PanelNC73)
        Me.tabPanel5.Controls.Add(Me.LabelNC50)
        Me.tabPanel5.Controls.Add(Me.LabelNC51)
        Me.tabPanel5.Controls.Add(Me.TextBox_RefSymbolY)
        Me.tabPanel5.Controls.Add(Me.LabelNC53)
        Me.tabPanel5.Controls.Add(Me.TextBox_RefSymbolX)
        Me.tabPanel5.Controls.Add(Me.LabelNC55)
        Me.tabPanel5.Controls.Add(Me.LabelNC57)
        Me.tabPanel5.Controls.Add(Me.LabelNC59)
        Me.tabPanel5.Controls.Add(Me.Btn_RefSym)
        Me.tabPanel5.Controls.Add(Me.HeadingUnderline54)
        Me.tabPanel5.Controls.Add(Me.Label176)
        Me.tabPanel5.Controls.Add(Me.TextBox_GLabelText)
        Me.tabPanel5.Controls.Add(Me.Btn_GLabelFont)
        Me.tabPanel5.Controls.Add(Me.Btn_GLabelShiftI)
        Me.tabPanel5.Controls.Add(Me.HeadingUnderline38)
        Me.tabPanel5.Controls.Add(Me.Btn_GLabelShift)
        Me.tabPanel5.Controls.Add(Me.Check_GLabelCustomLabel)
        Me.tabPanel5.Controls.Add(Me.Check_GLabelCustomFont)
        Me.tabPanel5.Controls.Add(Me.Check_GLabelCustomLayout)
        Me.tabPanel5.Controls.Add(Me.Spin_GLabelSymbolSize)
        Me.tabPanel5.Controls.Add(Me.DropDown_GLabelColorSource)
        Me.tabPanel5.Controls.Add(Me.Check_TLabelCustomLayout)
        Me.tabPanel5.Controls.Add(Me.Check_TLabelCustomFont)
        Me.tabPanel5.Controls.Add(Me.DropDown_TLabelWidthSource)
        Me.tabPanel5.Controls.Add(Me.DropDown_TLabelColorSource)
        Me.tabPanel5.Controls.Add(Me.Btn_TLabelShift)
        Me.tabPanel5.Controls.Add(Me.Btn_TLabelFont)
        Me.tabPanel5.Controls.Add(Me.Spin_TLabelWidthI)
        Me.tabPanel5.Controls.Add(Me.Btn_TLabelShiftI)
        Me.tabPanel5.Controls.Add(Me.Btn_TLabelFontI)
        Me.tabPanel5.Controls.Add(Me.Spin_TLabelLengthI)
        Me.tabPanel5.Controls.Add(Me.Check_TLabelCustomLength)
        Me.tabPanel5.Controls.Add(Me.Check_TLabelCustomWidth)
        Me.tabPanel5.Controls.Add(Me.Spin_TLabelLength)
        Me.tabPanel5.Controls.Add(Me.Spin_TLabelWidth)
        Me.tabPanel5.Controls.Add(Me.Combo_TrendLineLabel)
        Me.tabPanel5.Controls.Add(Me.DropDown_VLabelColorSource)
        Me.tabPanel5.Controls.Add(Me.Btn_VLabelShift)
        Me.tabPanel5.Controls.Add(Me.Btn_VLabelFont)
        Me.tabPanel5.Controls.Add(Me.DropDown_SLabelColorSource)
        Me.tabPanel5.Controls.Add(Me.Btn_SLabelShift)
        Me.tabPanel5.Controls.Add(Me.Btn_SLabelFont)
        Me.tabPanel5.Controls.Add(Me.Spin_VLabelLengthI)
        Me.tabPanel5.Controls.Add(Me.Spin_VLabelWidthI)
        Me.tabPanel5.Controls.Add(Me.Btn_VLabelShiftI)
        Me.tabPanel5.Controls.Add(Me.Btn_VLabelFontI)
        Me.tabPanel5.Controls.Add(Me.Check_VLabCustomLength)
        Me.tabPanel5.Controls.Add(Me.Check_VLabCustomWidth)
        Me.tabPanel5.Controls.Add(Me.Check_VLabCustomLayout)
        Me.tabPanel5.Controls.Add(Me.Check_VLabCustomFont)
        Me.tabPanel5.Controls.Add(Me.Spin_VLabelWidth)
        Me.tabPanel5.Controls.Add(Me.Spin_VLabelLength)
        Me.tabPanel5.Controls.Add(Me.DropDown_VLabelWidthSource)
        Me.tabPanel5.Controls.Add(Me.Btn_SLabelShiftI)
        Me.tabPanel5.Controls.Add(Me.Btn_SLabelFontI)
        Me.tabPanel5.Controls.Add(Me.Check_SLabCustomLayout)
        Me.tabPanel5.Controls.Add(Me.Check_SLabCustomFont)
        Me.tabPanel5.Controls.Add(Me.TextBox_ValueLineLabel)
        Me.tabPanel5.Controls.Add(Me.TextBox_RefSymbolLabel)
        Me.tabPanel5.Controls.Add(Me.Check_ShowByGroups)
        Me.tabPanel5.Controls.Add(Me.Radio_25)
        Me.tabPanel5.Controls.Add(Me.Radio_24)
        Me.tabPanel5.Controls.Add(Me.Radio_23)
        Me.tabPanel5.Controls.Add(Me.Radio_22)
        Me.tabPanel5.Controls.Add(Me.Check_LegendSymbolDisplay)
        Me.tabPanel5.Controls.Add(Me.Spin_LegendSpacingAfter)
        Me.tabPanel5.Controls.Add(Me.Label216)
        Me.tabPanel5.Controls.Add(Me.Spin_LegendSpacingBefore)
        Me.tabPanel5.Controls.Add(Me.Label217)
        Me.tabPanel5.Controls.Add(Me.PanelNC134)
        Me.tabPanel5.Controls.Add(Me.HeadingUnderline65)
        Me.tabPanel5.Controls.Add(Me.PanelNC133)
        Me.tabPanel5.Controls.Add(Me.HeadingUnderline64)
        Me.tabPanel5.Controls.Add(Me.Label218)
        Me.tabPanel5.Controls.Add(Me.Spin_LegendMarginRight)
        Me.tabPanel5.Controls.Add(Me.Label219)
        Me.tabPanel5.Controls.Add(Me.Label220)
        Me.tabPanel5.Controls.Add(Me.Spin_LegendMarginTop)
        Me.tabPanel5.Controls.Add(Me.PanelNC136)
        Me.tabPanel5.Controls.Add(Me.HeadingUnderline67)
        Me.tabPanel5.Controls.Add(Me.Spin_LegendMarginBottom)
        Me.tabPanel5.Controls.Add(Me.Label229)
        Me.tabPanel5.Controls.Add(Me.Spin_LegMargInBetweenColumns)
        Me.tabPanel5.Controls.Add(Me.Spin_LegMargInBottom)
        Me.tabPanel5.Controls.Add(Me.Spin_LegMargInTop)
        Me.tabPanel5.Controls.Add(Me.Spin_LegMargInRight)
        Me.tabPanel5.Controls.Add(Me.Spin_LegMargInLeft)
        Me.tabPanel5.Controls.Add(Me.DropDown_LegendVertSpacingGrp)
        Me.tabPanel5.Controls.Add(Me.LabelNC64)
        Me.tabPanel5.Controls.Add(Me.DropDown_LegendUseSizeGrp)
        Me.tabPanel5.Controls.Add(Me.LabelNC41)
        Me.tabPanel5.Controls.Add(Me.DropDown_LegendDispSymGrp)
        Me.tabPanel5.Controls.Add(Me.LabelNC65)
        Me.tabPanel5.Controls.Add(Me.Check_GLabelCustomSize)
        Me.tabPanel5.Controls.Add(Me.PanelNC137)
        Me.tabPanel5.Controls.Add(Me.Check_LegendNewColValue)
        Me.tabPanel5.Controls.Add(Me.Check_LegendNewColRefSym)
        Me.tabPanel5.Controls.Add(Me.Check_LegendShowGroups)
        Me.tabPanel5.Controls.Add(Me.PanelNC135)
        Me.tabPanel5.Controls.Add(Me.PanelNC140)
        Me.tabPanel5.Controls.Add(Me.Spin_SLabelSymbolSizeI)
        Me.tabPanel5.Controls.Add(Me.Label222)
        Me.tabPanel5.Controls.Add(Me.Check_SLabelCustomSize)
        Me.tabPanel5.Controls.Add(Me.DropDown_LegendDispSymRefSym)
        Me.tabPanel5.Controls.Add(Me.LabelNC66)
        Me.tabPanel5.Controls.Add(Me.DropDown_LegendUseSizeRefSym)
        Me.tabPanel5.Controls.Add(Me.LabelNC67)
        Me.tabPanel5.Controls.Add(Me.Label215)
        Me.tabPanel5.Controls.Add(Me.Label221)
        Me.tabPanel5.Controls.Add(Me.Spin_SLabelSymbolSize)
        Me.tabPanel5.Controls.Add(Me.Label203)
        Me.tabPanel5.Controls.Add(Me.Spin_LegendMargSymText)
        Me.tabPanel5.Controls.Add(Me.DropDown_TLabelShowSymbols)
        Me.tabPanel5.Controls.Add(Me.Label204)
        Me.tabPanel5.Controls.Add(Me.PanelNC100)
        Me.tabPanel5.Controls.Add(Me.DropDown_LegendLabelOrder)
        Me.tabPanel5.Controls.Add(Me.TextBox_LegendSeparator)
        Me.tabPanel5.Controls.Add(Me.Label223)
        Me.tabPanel5.Controls.Add(Me.DropDown_NumLegendColumns)
        Me.tabPanel5.Controls.Add(Me.Label230)
        Me.tabPanel5.Controls.Add(Me.DropDown_LegendEntryOrder)
        Me.tabPanel5.Controls.Add(Me.Check_LegendNewColGroup)
        Me.tabPanel5.Controls.Add(Me.Check_LegendShowTitle2)
        Me.tabPanel5.Controls.Add(Me.Btn_Legend2Shift)
        Me.tabPanel5.Controls.Add(Me.Combo_Legend2)
        Me.tabPanel5.Controls.Add(Me.Btn_Legend2Font)
        Me.tabPanel5.Controls.Add(Me.Check_LegendShowTitle)
        Me.tabPanel5.Controls.Add(Me.Check_LegendNewColTrend)
        Me.tabPanel5.Controls.Add(Me.Spin_GLabVSpace)
        Me.tabPanel5.Controls.Add(Me.Check_LegendVSpaceGroup)
        Me.tabPanel5.Controls.Add(Me.Spin_TLabVSpace)
        Me.tabPanel5.Controls.Add(Me.Check_LegendVSpaceTrend)
        Me.tabPanel5.Controls.Add(Me.Spin_VLabVSpace)
        Me.tabPanel5.Controls.Add(Me.Check_LegendVSpaceValue)
        Me.tabPanel5.Controls.Add(Me.Spin_RLabVSpace)
        Me.tabPanel5.Controls.Add(Me.Check_LegendVSpaceRefSym)
        Me.tabPanel5.Controls.Add(Me.Spin_LegendMargBetweenRows)
        Me.tabPanel5.Controls.Add(Me.ListBox_TrendLines)
        Me.tabPanel5.Controls.Add(Me.ListBox_LegendExtraSymbols)
        Me.tabPanel5.Controls.Add(Me.ListBox_LegendExtraLines)
        Me.tabPanel5.Controls.Add(Me.ListBox_GroupLegend)
        Me.tabPanel5.Controls.Add(Me.ListBox_ExtraLines)
        Me.tabPanel5.Controls.Add(Me.ListBox_ExtraSymbols)
        Me.tabPanel5.Controls.Add(Me.ListBox_Comment)
        Me.tabPanel5.Controls.Add(Me.TextBox_LegendTitleGroup)
        Me.tabPanel5.Controls.Add(Me.Check_LegendTitleGroup)
        Me.tabPanel5.Controls.Add(Me.Btn_LegendTitleLayoutGroup)
        Me.tabPanel5.Controls.Add(Me.Btn_LegendTitleFontGroup)
        Me.tabPanel5.Controls.Add(Me.Btn_LegendTitleLayoutTrend)
        Me.tabPanel5.Controls.Add(Me.Btn_LegendTitleFontTrend)
        Me.tabPanel5.Controls.Add(Me.TextBox_LegendTitleTrend)
        Me.tabPanel5.Controls.Add(Me.Check_LegendTitleTrend)
        Me.tabPanel5.Controls.Add(Me.Btn_LegendTitleLayoutValue)
        Me.tabPanel5.Controls.Add(Me.Btn_LegendTitleFontValue)
        Me.tabPanel5.Controls.Add(Me.TextBox_LegendTitleValue)
        Me.tabPanel5.Controls.Add(Me.Check_LegendTitleValue)
        Me.tabPanel5.Controls.Add(Me.Btn_LegendTitleLayoutRefSym)
        Me.tabPanel5.Controls.Add(Me.Btn_LegendTitleFontRefSym)
        Me.tabPanel5.Controls.Add(Me.TextBox_LegendTitleRefSym)
        Me.tabPanel5.Controls.Add(Me.Check_LegendTitleRefSym)
        Me.tabPanel5.Controls.Add(Me.Btn_DataTicksBottom)
        Me.tabPanel5.Controls.Add(Me.Btn_DataTicksRight)
        Me.tabPanel5.Controls.Add(Me.Btn_DataRefLinesBottom)
        Me.tabPanel5.Controls.Add(Me.Btn_DataRefLinesRight)
        Me.tabPanel5.Controls.Add(Me.Btn_DataRefLinesTop)
        Me.tabPanel5.Controls.Add(Me.Btn_DataRefLinesLeft)
        Me.tabPanel5.Controls.Add(Me.Btn_DataBarsBottom)
        Me.tabPanel5.Controls.Add(Me.Btn_DataBarsTop)
        Me.tabPanel5.Controls.Add(Me.Btn_DataBarsLeft)
        Me.tabPanel5.Controls.Add(Me.Btn_DataBarsRight)
        Me.tabPanel5.Controls.Add(Me.Btn_BoxPlotVert)
        Me.tabPanel5.Controls.Add(Me.Btn_BoxPlotHort)
        Me.tabPanel5.Controls.Add(Me.Btn_DotPlotHort)
        Me.tabPanel5.Controls.Add(Me.Btn_DotPlotVert)
        Me.tabPanel5.Controls.Add(Me.Heading_BorderPlotY)
        Me.tabPanel5.Controls.Add(Me.Btn_HistoHort)
        Me.tabPanel5.Controls.Add(Me.Check_HistoVert)
        Me.tabPanel5.Controls.Add(Me.Check_HistoHort)
        Me.tabPanel5.Controls.Add(Me.Btn_HistoVert)
        Me.tabPanel5.Controls.Add(Me.Btn_DTraceHort)
        Me.tabPanel5.Controls.Add(Me.Btn_DTraceVert)
        Me.tabPanel5.Controls.Add(Me.Check_DTraceVert)
        Me.tabPanel5.Controls.Add(Me.Check_DTraceHort)
        Me.tabPanel5.Controls.Add(Me.Heading_BorderPlotX)
        Me.tabPanel5.Controls.Add(Me.Btn_OrderDownVert)
        Me.tabPanel5.Controls.Add(Me.Btn_OrderUpVert)
        Me.tabPanel5.Controls.Add(Me.ListBox_BorderOrderVert)
        Me.tabPanel5.Controls.Add(Me.LabelNC37)
        Me.tabPanel5.Controls.Add(Me.LabelNC39)
        Me.tabPanel5.Controls.Add(Me.Btn_OrderDownHort)
        Me.tabPanel5.Controls.Add(Me.Btn_OrderUpHort)
        Me.tabPanel5.Controls.Add(Me.ListBox_BorderOrderHort)
        Me.tabPanel5.Controls.Add(Me.Btn_PetalLine)
        Me.tabPanel5.Controls.Add(Me.Spin_SunXBins)
        Me.tabPanel5.Controls.Add(Me.Spin_SunYBins)
        Me.tabPanel5.Controls.Add(Me.Spin_SunMaxPetals)
        Me.tabPanel5.Controls.Add(Me.Spin_SunZBins)
        Me.tabPanel5.Controls.Add(Me.Check_ShowSymbols)
        Me.tabPanel5.Controls.Add(Me.Btn_NumberMajorTicksX)
        Me.tabPanel5.Controls.Add(Me.Btn_NumberMajorTicksY)
        Me.tabPanel5.Controls.Add(Me.Btn_ExtendYAxis)
        Me.tabPanel5.Controls.Add(Me.Btn_ExtendXAxis)
        Me.tabPanel5.Controls.Add(Me.Btn_NumberMinorTicksX)
        Me.tabPanel5.Controls.Add(Me.DropDown_ScaleX)
        Me.tabPanel5.Controls.Add(Me.DropDown_LogBaseX)
        Me.tabPanel5.Controls.Add(Me.DropDown_LogFormatX)
        Me.tabPanel5.Controls.Add(Me.DropDown_ScaleY)
        Me.tabPanel5.Controls.Add(Me.DropDown_LogBaseY)
        Me.tabPanel5.Controls.Add(Me.DropDown_LogFormatY)
        Me.tabPanel5.Controls.Add(Me.Btn_NumberMinorTicksY)
        Me.tabPanel5.Controls.Add(Me.Btn_LegendOrderDown)
        Me.tabPanel5.Controls.Add(Me.Btn_LegendOrderUp)
        Me.tabPanel5.Controls.Add(Me.Btn_LegendEntryOrderDown)
        Me.tabPanel5.Controls.Add(Me.Btn_LegendEntryOrderUp)
        Me.tabPanel5.Controls.Add(Me.ListBox_LegendEntryOrder)
        Me.tabPanel5.Controls.Add(Me.Btn_DeleteLine)
        Me.tabPanel5.Controls.Add(Me.Btn_DeleteSymbol)
        Me.tabPanel5.Controls.Add(Me.Btn_DeleteComment)
        Me.tabPanel5.Controls.Add(Me.Btn_PaintDown)
        Me.tabPanel5.Controls.Add(Me.Btn_PaintUp)
        Me.tabPanel5.Controls.Add(Me.ListBox_DrawOrder)
        Me.tabPanel5.Controls.Add(Me.Btn_PaintLast)
        Me.tabPanel5.Controls.Add(Me.Btn_PaintFirst)
        Me.tabPanel5.Controls.Add(Me.Combo_XAxisMax)
        Me.tabPanel5.Controls.Add(Me.Combo_XAxisMin)
        Me.tabPanel5.Controls.Add(Me.Combo_YAxisMax)
        Me.tabPanel5.Controls.Add(Me.Combo_YAxisMin)
        Me.tabPanel5.Controls.Add(Me.Combo_XLineMax)
        Me.tabPanel5.Controls.Add(Me.Combo_XLineMin)
        Me.tabPanel5.Controls.Add(Me.Combo_YLineMax)
        Me.tabPanel5.Controls.Add(Me.Combo_YLineMin)
        Me.tabPanel5.Controls.Add(Me.Combo_YCrossesXLeft)
        Me.tabPanel5.Controls.Add(Me.Combo_YCrossesXRight)
        Me.tabPanel5.Controls.Add(Me.Combo_XCrossesYTop)
        Me.tabPanel5.Controls.Add(Me.Combo_XCrossesYBottom)
        Me.tabPanel5.Controls.Add(Me.Combo_XGrid2)
        Me.tabPanel5.Controls.Add(Me.Combo_YGrid2)
        Me.tabPanel5.Controls.Add(Me.Combo_YGrid1)
        Me.tabPanel5.Controls.Add(Me.Combo_XGrid1)
        Me.tabPanel5.Controls.Add(Me.LabelNC23)
        Me.tabPanel5.Controls.Add(Me.LabelNC22)
        Me.tabPanel5.Controls.Add(Me.LabelNC24)
        Me.tabPanel5.Controls.Add(Me.LabelNC27)
        Me.tabPanel5.Controls.Add(Me.LabelNC25)
        Me.tabPanel5.Controls.Add(Me.HeadingUnderline6)
        Me.tabPanel5.Controls.Add(Me.Check_ExXIntsOnly)
        Me.tabPanel5.Controls.Add(Me.Check_ExYIntsOnly)
        Me.tabPanel5.Controls.Add(Me.LabelNC32)
        Me.tabPanel5.Controls.Add(Me.Spin_ExNumPoints)
        Me.tabPanel5.Controls.Add(Me.LabelNC35)
        Me.tabPanel5.Controls.Add(Me.Combo_ExXMax)
        Me.tabPanel5.Controls.Add(Me.LabelNC36)
        Me.tabPanel5.Controls.Add(Me.Combo_ExXMin)
        Me.tabPanel5.Controls.Add(Me.LabelNC52)
        Me.tabPanel5.Controls.Add(Me.Combo_ExYMax)
        Me.tabPanel5.Controls.Add(Me.LabelNC60)
        Me.tabPanel5.Controls.Add(Me.Combo_ExYMin)
        Me.tabPanel5.Controls.Add(Me.PanelNC24)
        Me.tabPanel5.Controls.Add(Me.HeadingUnderline9)
        Me.tabPanel5.Controls.Add(Me.Btn_ExNewData)
        Me.tabPanel5.Controls.Add(Me.PanelNC67)
        Me.tabPanel5.Controls.Add(Me.HeadingUnderline10)
        Me.tabPanel5.Controls.Add(Me.Check_BackgroundFrame)
        Me.tabPanel5.Controls.Add(Me.PanelNC68)
        Me.tabPanel5.Controls.Add(Me.Btn_BackgroundFrame)
        Me.tabPanel5.Controls.Add(Me.PanelNC70)
        Me.tabPanel5.Controls.Add(Me.HeadingUnderline30)
        Me.tabPanel5.Controls.Add(Me.Check_BackgroundFill)
        Me.tabPanel5.Controls.Add(Me.PanelNC80)
        Me.tabPanel5.Controls.Add(Me.LabelNC33)
        Me.tabPanel5.Controls.Add(Me.Check_InteriorFill)
        Me.tabPanel5.Controls.Add(Me.PanelNC71)
        Me.tabPanel5.Controls.Add(Me.PanelBlueBorder4)
        Me.tabPanel5.Controls.Add(Me.PanelNC104)
        Me.tabPanel5.Controls.Add(Me.Panel_PicBox)
        Me.tabPanel5.Controls.Add(Me.Check_ExActualSize)
        Me.tabPanel5.Controls.Add(Me.Btn_ExHide)
        Me.tabPanel5.Controls.Add(Me.PanelNC108)
        Me.tabPanel5.Controls.Add(Me.PanelBlueBorder6)
        Me.tabPanel5.Controls.Add(Me.PanelNC105)
        Me.tabPanel5.Controls.Add(Me.Btn_Detach)
        Me.tabPanel5.Controls.Add(Me.LabelNC61)
        Me.tabPanel5.Controls.Add(Me.DropDown_ShowLegend)
        Me.tabPanel5.Controls.Add(Me.PanelNC110)
        Me.tabPanel5.Controls.Add(Me.RichTextBox_Notes)
        Me.tabPanel5.Controls.Add(Me.PanelNC112)
        Me.tabPanel5.Controls.Add(Me.MenuStrip1)
        Me.tabPanel5.Controls.Add(Me.Panel_Help)
        Me.tabPanel5.Controls.Add(Me.Btn_Help)
        Me.tabPanel5.Controls.Add(Me.Btn_Symbols)
        Me.tabPanel5.Controls.Add(Me.Panel_Symbols)
        Me.tabPanel5.Controls.Add(Me.HeadingUnderline31)
        Me.tabPanel5.Controls.Add(Me.HeadingLine9)
        Me.tabPanel5.Controls.Add(Me.HeadingLine8)
        Me.tabPanel5.Controls.Add(Me.HeadingLine7)
        Me.tabPanel5.Controls.Add(Me.HeadingLine6)
        Me.tabPanel5.Controls.Add(Me.HeadingLine5)
        Me.tabPanel5.Controls.Add(Me.HeadingLine10)
        Me.tabPanel5.Controls.Add(Me.Btn_LeftRefLabFormat)
        Me.tabPanel5.Controls.Add(Me.Btn_RightRefLabFormat)
        Me.tabPanel5.Controls.Add(Me.Btn_TopRefLabFormat)
        Me.tabPanel5.Controls.Add(Me.Btn_BottomRefLabFormat)
        Me.tabPanel5.Controls.Add(Me.LabelNC62)
        Me.tabPanel5.Controls.Add(Me.PanelNC113)
        Me.tabPanel5.Controls.Add(Me.PanelNC117)
        Me.tabPanel5.Controls.Add(Me.HeadingUnderline32)
        Me.tabPanel5.Controls.Add(Me.PanelNC121)
        Me.tabPanel5.Controls.Add(Me.HeadingUnderline40)
        Me.tabPanel5.Controls.Add(Me.Btn_ConBandLineFmt)
        Me.tabPanel5.Controls.Add(Me.Check_ConBandLine)
        Me.tabPanel5.Controls.Add(Me.Btn_OrthReg)
        Me.tabPanel5.Controls.Add(Me.Check_OrthReg)
        Me.tabPanel5.Controls.Add(Me.Btn_LinRegXY)
        Me.tabPanel5.Controls.Add(Me.Check_LinRegXY)
        Me.tabPanel5.Controls.Add(Me.Btn_ProbEllipLineFmt)
        Me.tabPanel5.Controls.Add(Me.Check_ProbEllipLine)
        Me.tabPanel5.Controls.Add(Me.Btn_ProbEllipFillFmt)
        Me.tabPanel5.Controls.Add(Me.Check_ProbEllipFill)
        Me.tabPanel5.Controls.Add(Me.Btn_ConBandFillFmt)
        Me.tabPanel5.Controls.Add(Me.Check_ConBandFill)
        Me.tabPanel5.Controls.Add(Me.Btn_PLFillFmt)
        Me.tabPanel5.Controls.Add(Me.Btn_CLFillFmt)
        Me.tabPanel5.Controls.Add(Me.Check_CLFill)
        Me.tabPanel5.Controls.Add(Me.Check_PLFill)
        Me.tabPanel5.Controls.Add(Me.PanelNC22)
        Me.tabPanel5.Controls.Add(Me.Heading_AltLinReg)
        Me.tabPanel5.Controls.Add(Me.Spin_AlphaPL)
        Me.tabPanel5.Controls.Add(Me.Spin_NumCalc)
        Me.tabPanel5.Controls.Add(Me.Spin_AlphaCL)
        Me.tabPanel5.Controls.Add(Me.Spin_AlphaConBand)
        Me.tabPanel5.Controls.Add(Me.Spin_AlphaProbEllip)
        Me.tabPanel5.Controls.Add(Me.LabelNC74)
        Me.tabPanel5.Controls.Add(Me.Btn_RobRegQ)
        Me.tabPanel5.Controls.Add(Me.Check_RobRegM)
        Me.tabPanel5.Controls.Add(Me.Check_RobRegQ)
        Me.tabPanel5.Controls.Add(Me.Btn_RobRegM)
        Me.tabPanel5.Controls.Add(Me.Spin_PolyOrder)
        Me.tabPanel5.Controls.Add(Me.LabelNC68)
        Me.tabPanel5.Controls.Add(Me.LabelNC63)
        Me.tabPanel5.Controls.Add(Me.DropDown_ConnectionOrder)
        Me.tabPanel5.Controls.Add(Me.Spin_RowsInSmooth)
        Me.tabPanel5.Controls.Add(Me.Spin_LoessRobIter)
        Me.tabPanel5.Controls.Add(Me.Spin_CalcFracLoess)
        Me.tabPanel5.Controls.Add(Me.Spin_NumCalcLoess)
        Me.tabPanel5.Controls.Add(Me.PanelNC162)
        Me.tabPanel5.Controls.Add(Me.PanelNC165)
        Me.tabPanel5.Controls.Add(Me.PanelNC164)
        Me.tabPanel5.Controls.Add(Me.PanelNC163)
        Me.tabPanel5.Controls.Add(Me.Check_RemoveIntercept)
        Me.tabPanel5.Controls.Add(Me.PanelNC169)
        Me.tabPanel5.Controls.Add(Me.Btn_LinRegYXFillFmt)
        Me.tabPanel5.Controls.Add(Me.Check_LinRegYXFill)
        Me.tabPanel5.Controls.Add(Me.Btn_MedSmoothFill)
        Me.tabPanel5.Controls.Add(Me.Check_MedSmoothFill)
        Me.tabPanel5.Controls.Add(Me.Btn_SplineFill)
        Me.tabPanel5.Controls.Add(Me.Check_SplineFill)
        Me.tabPanel5.Controls.Add(Me.Btn_LoessFill)
        Me.tabPanel5.Controls.Add(Me.Check_LoessFill)
        Me.tabPanel5.Controls.Add(Me.Btn_PolyFill)
        Me.tabPanel5.Controls.Add(Me.Check_PolyFill)
        Me.tabPanel5.Controls.Add(Me.PanelNC173)
        Me.tabPanel5.Controls.Add(Me.PanelNC172)
        Me.tabPanel5.Controls.Add(Me.PanelNC171)
        Me.tabPanel5.Controls.Add(Me.PanelNC170)
        Me.tabPanel5.Controls.Add(Me.PanelNC174)
        Me.tabPanel5.Controls.Add(Me.Btn_ConnectFill)
        Me.tabPanel5.Controls.Add(Me.Check_ConnectFill)
        Me.tabPanel5.Controls.Add(Me.DropDown_FillToLoess)
        Me.tabPanel5.Controls.Add(Me.DropDown_FillToConnect)
        Me.tabPanel5.Controls.Add(Me.DropDown_FillToPoly)
        Me.tabPanel5.Controls.Add(Me.DropDown_FillToLinReg)
        Me.tabPanel5.Controls.Add(Me.DropDown_FillToMedSmooth)
        Me.tabPanel5.Controls.Add(Me.DropDown_FillToSpline)
        Me.tabPanel5.Controls.Add(Me.Spin_LoessPolyOrder)
        Me.tabPanel5.Controls.Add(Me.Spin_SplineDerivatives)
        Me.tabPanel5.Controls.Add(Me.Heading_LinRegEstimation)
        Me.tabPanel5.Controls.Add(Me.Panel_RefLineSingle)
        Me.tabPanel5.Controls.Add(Me.Btn_Line45)
        Me.tabPanel5.Controls.Add(Me.Check_Line45)
        Me.tabPanel5.Controls.Add(Me.DropDown_Line45Fill)
        Me.tabPanel5.Controls.Add(Me.Check_Line45Fill)
        Me.tabPanel5.Controls.Add(Me.Btn_Line45Fill)
        Me.tabPanel5.Controls.Add(Me.Spin_Line45FillTransparency)
        Me.tabPanel5.Controls.Add(Me.DropDown_DataLabelPosition)
        Me.tabPanel5.Controls.Add(Me.Btn_DataLabelLayout)
        Me.tabPanel5.Controls.Add(Me.Btn_DataLabelFont)
        Me.tabPanel5.Controls.Add(Me.Check_DataLabels)
        Me.tabPanel5.Controls.Add(Me.Heading_DataPointLabels)
        Me.tabPanel5.Controls.Add(Me.Check_DataLabelSizeOverride)
        Me.tabPanel5.Controls.Add(Me.Check_DataLabelColorOverride)
        Me.tabPanel5.Controls.Add(Me.Check_CancelInteractive)
        Me.tabPanel5.Controls.Add(Me.Btn_YErrorBarsLineFmt)
        Me.tabPanel5.Controls.Add(Me.Check_YErrorBars)
        Me.tabPanel5.Controls.Add(Me.Check_XErrorBars)
        Me.tabPanel5.Controls.Add(Me.Check_YCrossbars)
        Me.tabPanel5.Controls.Add(Me.Spin_YErrorBarCrossbarPercentWidth)
        Me.tabPanel5.Controls.Add(Me.Btn_XErrorBarsLineFmt)
        Me.tabPanel5.Controls.Add(Me.Spin_XErrorBarCrossbarPercentWidth)
        Me.tabPanel5.Controls.Add(Me.Check_XCrossbars)
        Me.tabPanel5.Controls.Add(Me.DropDown_ErrorXDirection)
        Me.tabPanel5.Controls.Add(Me.DropDown_ErrorYDirection)
        Me.tabPanel5.Controls.Add(Me.LabelNC72)
        Me.tabPanel5.Controls.Add(Me.PanelNC126)
        Me.tabPanel5.Controls.Add(Me.HeadingUnderline45)
        Me.tabPanel5.Controls.Add(Me.Panel_YErrorBarFormat)
        Me.tabPanel5.Controls.Add(Me.Panel_XErrorBarFormat)
        Me.tabPanel5.Controls.Add(Me.Combo_ErrorXConfLevel)
        Me.tabPanel5.Controls.Add(Me.DropDown_ErrorXType)
        Me.tabPanel5.Controls.Add(Me.Combo_ErrorXMultiplier)
        Me.tabPanel5.Controls.Add(Me.LabelNC75)
        Me.tabPanel5.Controls.Add(Me.LabelNC76)
        Me.tabPanel5.Controls.Add(Me.PanelNC157)
        Me.tabPanel5.Controls.Add(Me.LabelNC77)
        Me.tabPanel5.Controls.Add(Me.LabelNC78)
        Me.tabPanel5.Controls.Add(Me.Combo_ErrorYConfLevel)
        Me.tabPanel5.Controls.Add(Me.DropDown_ErrorYType)
        Me.tabPanel5.Controls.Add(Me.Combo_ErrorYMultiplier)
        Me.tabPanel5.Controls.Add(Me.LabelNC95)
        Me.tabPanel5.Controls.Add(Me.LabelNC71)
        Me.tabPanel5.Controls.Add(Me.Label_YCenter)
        Me.tabPanel5.Controls.Add(Me.DropDown_YCenterType)
        Me.tabPanel5.Controls.Add(Me.Label_XCenter)
        Me.tabPanel5.Controls.Add(Me.DropDown_XCenterType)
        Me.tabPanel5.Controls.Add(Me.Btn_RawDataSymbols)
        Me.tabPanel5.Controls.Add(Me.Check_ShowRawDataSymbols)
        Me.tabPanel5.Controls.Add(Me.DropDown_RawDataLoc)
        Me.tabPanel5.Controls.Add(Me.Panel_Center)
        Me.tabPanel5.Controls.Add(Me.HeadingUnderline48)
        Me.tabPanel5.Controls.Add(Me.Combo_ErrorXPercentileHigh)
        Me.tabPanel5.Controls.Add(Me.Combo_ErrorXPercentileLow)
        Me.tabPanel5.Controls.Add(Me.Combo_ErrorYPercentileHigh)
        Me.tabPanel5.Controls.Add(Me.Combo_ErrorYPercentileLow)
        Me.tabPanel5.Controls.Add(Me.DropDown_ErrorYTypeMedian)
        Me.tabPanel5.Controls.Add(Me.DropDown_ErrorXTypeMedian)
        Me.tabPanel5.Controls.Add(Me.Label_XPerc2)
        Me.tabPanel5.Controls.Add(Me.Label_XPerc1)
        Me.tabPanel5.Controls.Add(Me.Label_YPerc2)
        Me.tabPanel5.Controls.Add(Me.Label_YPerc1)
        Me.tabPanel5.Controls.Add(Me.Check_CombineGroups)
        Me.tabPanel5.Controls.Add(Me._spinLegendSpacingBefore)
        Me.tabPanel5.Controls.Add(Me._spinLegendMarginRight)
        Me.tabPanel5.Controls.Add(Me._spinLegendMarginTop)
        Me.tabPanel5.Controls.Add(Me._spinLegendMarginBottom)
        Me.tabPanel5.Controls.Add(Me._spinLegMargInBetweenColumns)
        Me.tabPanel5.Controls.Add(Me._spinLegMargInBottom)
        Me.tabPanel5.Controls.Add(Me._spinLegMargInTop)
        Me.tabPanel5.Controls.Add(Me._spinLegMargInRight)
        Me.tabPanel5.Controls.Add(Me._spinLegMargInLeft)
        Me.tabPanel5.Controls.Add(Me._dropDownLegendVertSpacingGrp)
        Me.tabPanel5.Controls.Add(Me._dropDownLegendUseSizeGrp)
        Me.tabPanel5.Controls.Add(Me._dropDownLegendDispSymGrp)
        Me.tabPanel5.Controls.Add(Me._checkGLabelCustomSize)
        Me.tabPanel5.Controls.Add(Me._checkLegendNewColValue)
        Me.tabPanel5.Controls.Add(Me._checkLegendNewColRefSym)
        Me.tabPanel5.Controls.Add(Me._checkLegendShowGroups)
        Me.tabPanel5.Controls.Add(Me._spinBoxNC70)
        Me.tabPanel5.Controls.Add(Me._checkSLabelCustomSize)
        Me.tabPanel5.Controls.Add(Me._dropDownLegendDispSymRefSym)
        Me.tabPanel5.Controls.Add(Me._dropDownLegendUseSizeRefSym)
        Me.tabPanel5.Controls.Add(Me._spinSLabelSymbolSize)
        Me.tabPanel5.Controls.Add(Me._spinLegendMargSymText)
        Me.tabPanel5.Controls.Add(Me._dropDownTLabelShowSymbols)
        Me.tabPanel5.Controls.Add(Me._dropDownLegendLabelOrder)
        Me.tabPanel5.Controls.Add(Me._textBoxLegendSeparator)
        Me.tabPanel5.Controls.Add(Me._dropDownNumLegendColumns)
        Me.tabPanel5.Controls.Add(Me.checkConBandFill)
        Me.tabPanel5.Controls.Add(Me.btnPLFillFmt)
        Me.tabPanel5.Controls.Add(Me.btnCLFillFmt)
        Me.tabPanel5.Controls.Add(Me.checkCLFill)
        Me.tabPanel5.Controls.Add(Me.checkPLFill)
        Me.tabPanel5.Controls.Add(Me.headingAltLinReg)
        Me.tabPanel5.Controls.Add(Me.spinAlphaPL)
        Me.tabPanel5.Controls.Add(Me.spinNumCalc)
        Me.tabPanel5.Controls.Add(Me.spinAlphaCL)
        Me.tabPanel5.Controls.Add(Me.spinAlphaConBand)
        Me.tabPanel5.Controls.Add(Me.spinAlphaProbEllip)
        Me.tabPanel5.Controls.Add(Me.btnRobRegQ)
        Me.tabPanel5.Controls.Add(Me.checkRobRegM)
        Me.tabPanel5.Controls.Add(Me.checkRobRegQ)
        Me.tabPanel5.Controls.Add(Me.btnRobRegM)
        Me.tabPanel5.Controls.Add(Me.spinPolyOrder)
        Me.tabPanel5.Controls.Add(Me.dropDownConnectionOrder)
        Me.tabPanel5.Controls.Add(Me.spinRowsInSmooth)
        Me.tabPanel5.Controls.Add(Me.spinLoessRobIter)
        Me.tabPanel5.Controls.Add(Me.spinCalcFracLoess)
        Me.tabPanel5.Controls.Add(Me.spinNumCalcLoess)
        Me.tabPanel5.Controls.Add(Me.checkRemoveIntercept)
        Me.tabPanel5.Controls.Add(Me.btnLinRegYXFillFmt)
        Me.tabPanel5.Controls.Add(Me.checkLinRegYXFill)
        Me.tabPanel5.Controls.Add(Me.btnMedSmoothFill)
        Me.tabPanel5.Controls.Add(Me.checkMedSmoothFill)
        Me.tabPanel5.Controls.Add(Me.btnSplineFill)
        Me.tabPanel5.Controls.Add(Me.checkSplineFill)
        Me.tabPanel5.Controls.Add(Me.btnLoessFill)
        Me.tabPanel5.Controls.Add(Me.checkLoessFill)
        Me.tabPanel5.Controls.Add(Me.btnPolyFill)
        Me.tabPanel5.Controls.Add(Me.checkPolyFill)
        Me.tabPanel5.Controls.Add(Me.btnConnectFill)
        Me.tabPanel5.Controls.Add(Me.comboYGrid1)
        Me.tabPanel5.Controls.Add(Me.comboXGrid1)
        Me.tabPanel5.Controls.Add(Me.checkExXIntsOnly)
        Me.tabPanel5.Controls.Add(Me.checkExYIntsOnly)
        Me.tabPanel5.Controls.Add(Me.spinExNumPoints)
        Me.tabPanel5.Controls.Add(Me.comboExXMax)
        Me.tabPanel5.Controls.Add(Me.comboExXMin)
        Me.tabPanel5.Controls.Add(Me.comboExYMax)
        Me.tabPanel5.Controls.Add(Me.comboExYMin)
        Me.tabPanel5.Controls.Add(Me.btnExNewData)
        Me.tabPanel5.Controls.Add(Me.checkBackgroundFrame)
        Me.tabPanel5.Controls.Add(Me.btnBackgroundFrame)
        Me.tabPanel5.Controls.Add(Me.checkBackgroundFill)
        Me.tabPanel5.Controls.Add(Me.checkInteriorFill)
        Me.tabPanel5.Controls.Add(Me.panelPicBox)
        Me.tabPanel5.Controls.Add(Me.checkExActualSize)
        Me.tabPanel5.Controls.Add(Me.btnExHide)
        Me.tabPanel5.Controls.Add(Me.btnDetach)
        Me.tabPanel5.Controls.Add(Me.dropDownShowLegend)
        Me.tabPanel5.Controls.Add(Me.richTextBoxNotes)
        Me.tabPanel5.Controls.Add(Me.panelHelp)
        Me.tabPanel5.Controls.Add(Me.btnHelp)
        Me.tabPanel5.Controls.Add(Me.btnSymbols)
        Me.tabPanel5.Controls.Add(Me.panelSymbols)
        Me.tabPanel5.Controls.Add(Me.btnLeftRefLabFormat)
        Me.tabPanel5.Controls.Add(Me.btnRightRefLabFormat)
        Me.tabPanel5.Controls.Add(Me.btnTopRefLabFormat)
        Me.tabPanel5.Controls.Add(Me.btnBottomRefLabFormat)
        Me.tabPanel5.Controls.Add(Me.btnConBandLineFmt)
        Me.tabPanel5.Controls.Add(Me.checkConBandLine)
        Me.tabPanel5.Controls.Add(Me.btnOrthReg)
        Me.tabPanel5.Controls.Add(Me.checkOrthReg)
        Me.tabPanel5.Controls.Add(Me.btnLinRegXY)
        Me.tabPanel5.Controls.Add(Me.checkLinRegXY)
        Me.tabPanel5.Controls.Add(Me.btnProbEllipLineFmt)
        Me.tabPanel5.Controls.Add(Me.checkProbEllipLine)
        Me.tabPanel5.Controls.Add(Me.btnProbEllipFillFmt)
        Me.tabPanel5.Controls.Add(Me.checkProbEllipFill)
        Me.tabPanel5.Controls.Add(Me.btnConBandFillFmt)
        Me.tabPanel5.Controls.Add(Me.tabButton15)
        Me.tabPanel5.Controls.Add(Me.tabButton14)
        Me.tabPanel5.Controls.Add(Me.tabButton13)
        Me.tabPanel5.Controls.Add(Me.MainPanel)
        Me.tabPanel5.Controls.Add(Me.TitleUnderline)
        Me.tabPanel5.Controls.Add(Me.OrangeButton)
        Me.tabPanel5.Controls.Add(Me.TopLabelPanel)
        Me.tabPanel5.Controls.Add(Me.AxisLabel)
        Me.tabPanel5.Controls.Add(Me.ContentPanel)
        Me.tabPanel5.Controls.Add(Me.SubtitleUnderline)
        Me.tabPanel5.Controls.Add(Me.XLabel)
        Me.tabPanel5.Controls.Add(Me.YLabel)
        Me.tabPanel5.Controls.Add(Me.FooterUnderline)
        Me.tabPanel5.Controls.Add(Me.XMinSpin)
        Me.tabPanel5.Controls.Add(Me.XMaxSpin)
        Me.tabPanel5.Controls.Add(Me.ErrorLabel)
        Me.tabPanel5.Controls.Add(Me.ErrorUnderline)
        Me.tabPanel5.Controls.Add(Me.StatusLabel)
        Me.tabPanel5.Controls.Add(Me.UnitLabel)
        Me.tabPanel5.Controls.Add(Me.LegendUnderline)
        Me.tabPanel5.Controls.Add(Me.ShowGridCheck)
        Me.tabPanel5.Controls.Add(Me.OptionsPanel)
        Me.tabPanel5.Controls.Add(Me.ExportSplitButton)
        Me.tabPanel5.Controls.Add(Me.MarkerSizeSpin)
        Me.tabPanel5.Controls.Add(Me.ValueLabel)
        Me.tabPanel5.Controls.Add(Me.PrintSplitButton)
        Me.tabPanel5.Controls.Add(Me.ShowErrorBarsCheck)
        Me.tabPanel5.Controls.Add(Me.ButtonPanel)
        Me.tabPanel5.Controls.Add(Me.LineWidthSpin)
        Me.tabPanel5.Controls.Add(Me.PointSizeSpin)
        Me.tabPanel5.Controls.Add(Me.DecimalsSpin)
        Me.tabPanel5.Controls.Add(Me.OpacitySpin)
        Me.tabPanel5.Controls.Add(Me.ApplyButton)
        Me.tabPanel5.Controls.Add(Me.AutoScaleCheckBox)
        Me.tabPanel5.Controls.Add(Me.BottomBorderPanel)
        Me.tabPanel5.Controls.Add(Me.BrowseButton)
        Me.tabPanel5.Controls.Add(Me.Button01)
        Me.tabPanel5.Controls.Add(Me.Button012)
        Me.tabPanel5.Controls.Add(Me.Button012Alt)
        Me.tabPanel5.Controls.Add(Me.Button013)
        Me.tabPanel5.Controls.Add(Me.Button01Alt)
        Me.tabPanel5.Controls.Add(Me.Button02)
        Me.tabPanel5.Controls.Add(Me.Button022)
        Me.tabPanel5.Controls.Add(Me.Button022Alt)
        Me.tabPanel5.Controls.Add(Me.Button023)
        Me.tabPanel5.Controls.Add(Me.Button02Alt)
        Me.tabPanel5.Controls.Add(Me.Button03)
        Me.tabPanel5.Controls.Add(Me.Button032)
        Me.tabPanel5.Controls.Add(Me.Button032Alt)
        Me.tabPanel5.Controls.Add(Me.Button033)
        Me.tabPanel5.Controls.Add(Me.Button03Alt)
        Me.tabPanel5.Controls.Add(Me.Button04)
        Me.tabPanel5.Controls.Add(Me.Button042)
        Me.tabPanel5.Controls.Add(Me.Button043)
        Me.tabPanel5.Controls.Add(Me.Button04Alt)
        Me.tabPanel5.Controls.Add(Me.Button05)
        Me.tabPanel5.Controls.Add(Me.Button052)
        Me.tabPanel5.Controls.Add(Me.Button053)
        Me.tabPanel5.Controls.Add(Me.Button05Alt)
        Me.tabPanel5.Controls.Add(Me.Button06)
        Me.tabPanel5.Controls.Add(Me.Button062)
        Me.tabPanel5.Controls.Add(Me.Button063)
        Me.tabPanel5.Controls.Add(Me.Button06Alt)
        Me.tabPanel5.Controls.Add(Me.Button07)
        Me.tabPanel5.Controls.Add(Me.Button072)
        Me.tabPanel5.Controls.Add(Me.Button073)
        Me.tabPanel5.Controls.Add(Me.Button07Alt)
        Me.tabPanel5.Controls.Add(Me.Button08)
        Me.tabPanel5.Controls.Add(Me.Button082)
        Me.tabPanel5.Controls.Add(Me.Button09)
        Me.tabPanel5.Controls.Add(Me.Button092)
        Me.tabPanel5.Controls.Add(Me.Button102)
        Me.tabPanel5.Controls.Add(Me.Button102Alt)
        Me.tabPanel5.Controls.Add(Me.Button10Alt)
        Me.tabPanel5.Controls.Add(Me.Button11)
        Me.tabPanel5.Controls.Add(Me.Button110)
        Me.tabPanel5.Controls.Add(Me.Button111)
        Me.tabPanel5.Controls.Add(Me.Button112)
        Me.tabPanel5.Controls.Add(Me.Button11Alt)
        Me.tabPanel5.Controls.Add(Me.Button12)
        Me.tabPanel5.Controls.Add(Me.Button122)
        Me.tabPanel5.Controls.Add(Me.Button123)
        Me.tabPanel5.Controls.Add(Me.Button12Alt)
        Me.tabPanel5.Controls.Add(Me.Button13)
        Me.tabPanel5.Controls.Add(Me.Button13Alt)
        Me.tabPanel5.Controls.Add(Me.Button14)
        Me.tabPanel5.Controls.Add(Me.Button14Alt)
        Me.tabPanel5.Controls.Add(Me.Button15)
        Me.tabPanel5.Controls.Add(Me.Button152)
        Me.tabPanel5.Controls.Add(Me.Button15Alt)
        Me.tabPanel5.Controls.Add(Me.Button16)
        Me.tabPanel5.Controls.Add(Me.Button16Alt)
        Me.tabPanel5.Controls.Add(Me.Button17)
        Me.tabPanel5.Controls.Add(Me.Button17Alt)
        Me.tabPanel5.Controls.Add(Me.Button18)
        Me.tabPanel5.Controls.Add(Me.Button182)
        Me.tabPanel5.Controls.Add(Me.Button18Alt)
        Me.tabPanel5.Controls.Add(Me.Button19)
        Me.tabPanel5.Controls.Add(Me.Button19Alt)
        Me.tabPanel5.Controls.Add(Me.Button1Alt)
        Me.tabPanel5.Controls.Add(Me.Button1Ctl)
        Me.tabPanel5.Controls.Add(Me.Button20)
        Me.tabPanel5.Controls.Add(Me.Button20Alt)
        Me.tabPanel5.Controls.Add(Me.Button21)
        Me.tabPanel5.Controls.Add(Me.Button21Alt)
        Me.tabPanel5.Controls.Add(Me.Button22)
        Me.tabPanel5.Controls.Add(Me.Button23)
        Me.tabPanel5.Controls.Add(Me.Button24)
        Me.tabPanel5.Controls.Add(Me.Button2Alt)
        Me.tabPanel5.Controls.Add(Me.Button2Ctl)
        Me.tabPanel5.Controls.Add(Me.Button32)
        Me.tabPanel5.Controls.Add(Me.Button33)
        Me.tabPanel5.Controls.Add(Me.Button34)
        Me.tabPanel5.Controls.Add(Me.Button38)
        Me.tabPanel5.Controls.Add(Me.Button3Alt)
        Me.tabPanel5.Controls.Add(Me.Button3Ctl)
        Me.tabPanel5.Controls.Add(Me.Button40)
        Me.tabPanel5.Controls.Add(Me.Button42)
        Me.tabPanel5.Controls.Add(Me.Button422)
        Me.tabPanel5.Controls.Add(Me.Button43)
        Me.tabPanel5.Controls.Add(Me.Button44)
        Me.tabPanel5.Controls.Add(Me.Button442)
        Me.tabPanel5.Controls.Add(Me.Button46)
        Me.tabPanel5.Controls.Add(Me.Button4Alt)
        Me.tabPanel5.Controls.Add(Me.Button4Ctl)
        Me.tabPanel5.Controls.Add(Me.Button52)
        Me.tabPanel5.Controls.Add(Me.Button53)
        Me.tabPanel5.Controls.Add(Me.Button54)
        Me.tabPanel5.Controls.Add(Me.Button55)
        Me.tabPanel5.Controls.Add(Me.Button5Alt)
        Me.tabPanel5.Controls.Add(Me.Button5Ctl)
        Me.tabPanel5.Controls.Add(Me.Button62)
        Me.tabPanel5.Controls.Add(Me.Button6Alt)
        Me.tabPanel5.Controls.Add(Me.Button6Ctl)
        Me.tabPanel5.Controls.Add(Me.Button72)
        Me.tabPanel5.Controls.Add(Me.Button7Alt)
        Me.tabPanel5.Controls.Add(Me.Button7Ctl)
        Me.tabPanel5.Controls.Add(Me.Button82)
        Me.tabPanel5.Controls.Add(Me.Button8Alt)
        Me.tabPanel5.Controls.Add(Me.Button8Ctl)
        Me.tabPanel5.Controls.Add(Me.Button9)
        Me.tabPanel5.Controls.Add(Me.Button92)
        Me.tabPanel5.Controls.Add(Me.Button9Alt)
        Me.tabPanel5.Controls.Add(Me.ButtonNc11)
        Me.tabPanel5.Controls.Add(Me.ButtonNc13)
        Me.tabPanel5.Controls.Add(Me.ButtonNc15)
        Me.tabPanel5.Controls.Add(Me.ButtonNc17)
        Me.tabPanel5.Controls.Add(Me.ButtonNc19)
        Me.tabPanel5.Controls.Add(Me.ButtonNc21)
        Me.tabPanel5.Controls.Add(Me.ButtonNc23)
        Me.tabPanel5.Controls.Add(Me.ButtonNc25)
        Me.tabPanel5.Controls.Add(Me.ButtonNc27)
        Me.tabPanel5.Controls.Add(Me.ButtonNc29)
        Me.tabPanel5.Controls.Add(Me.ButtonNc3)
        Me.tabPanel5.Controls.Add(Me.ButtonNc31)
        Me.tabPanel5.Controls.Add(Me.ButtonNc33)
        Me.tabPanel5.Controls.Add(Me.ButtonNc35)
        Me.tabPanel5.Controls.Add(Me.ButtonNc37)
        Me.tabPanel5.Controls.Add(Me.ButtonNc5)
        Me.tabPanel5.Controls.Add(Me.ButtonNc7)
        Me.tabPanel5.Controls.Add(Me.ButtonNc9)
        Me.tabPanel5.Controls.Add(Me.ButtonNcSlot1)
        Me.tabPanel5.Controls.Add(Me.ButtonNcSlot3)
        Me.tabPanel5.Controls.Add(Me.ButtonNcSlot4)
        Me.tabPanel5.Controls.Add(Me.ButtonNcSlot5)
        Me.tabPanel5.Controls.Add(Me.ButtonNcSlot6)
        Me.tabPanel5.Controls.Add(Me.ButtonNcSlot7)
        Me.tabPanel5.Controls.Add(Me.ButtonNcSlot8)
        Me.tabPanel5.Controls.Add(Me.ButtonOrangeSlot32)
        Me.tabPanel5.Controls.Add(Me.CancelButton)
        Me.tabPanel5.Controls.Add(Me.Check01)
        Me.tabPanel5.Controls.Add(Me.Check02)
        Me.tabPanel5.Controls.Add(Me.Check1)
        Me.tabPanel5.Controls.Add(Me.Check10)
        Me.tabPanel5.Controls.Add(Me.Check2)
        Me.tabPanel5.Controls.Add(Me.Check3)
        Me.tabPanel5.Controls.Add(Me.Check4)
        Me.tabPanel5.Controls.Add(Me.Check5)
        Me.tabPanel5.Controls.Add(Me.Check6)
        Me.tabPanel5.Controls.Add(Me.Check7)
        Me.tabPanel5.Controls.Add(Me.Check8)
        Me.tabPanel5.Controls.Add(Me.Check9)
        Me.tabPanel5.Controls.Add(Me.CheckBox01)
        Me.tabPanel5.Controls.Add(Me.CheckBox012)
        Me.tabPanel5.Controls.Add(Me.CheckBox012Alt)
        Me.tabPanel5.Controls.Add(Me.CheckBox013)
        Me.tabPanel5.Controls.Add(Me.CheckBox01Alt)
        Me.tabPanel5.Controls.Add(Me.CheckBox02)
        Me.tabPanel5.Controls.Add(Me.CheckBox022)
        Me.tabPanel5.Controls.Add(Me.CheckBox023)
        Me.tabPanel5.Controls.Add(Me.CheckBox024)
        Me.tabPanel5.Controls.Add(Me.CheckBox03)
        Me.tabPanel5.Controls.Add(Me.CheckBox032)
        Me.tabPanel5.Controls.Add(Me.CheckBox033)
        Me.tabPanel5.Controls.Add(Me.CheckBox034)
        Me.tabPanel5.Controls.Add(Me.CheckBox04)
        Me.tabPanel5.Controls.Add(Me.CheckBox042)
        Me.tabPanel5.Controls.Add(Me.CheckBox043)
        Me.tabPanel5.Controls.Add(Me.CheckBox044)
        Me.tabPanel5.Controls.Add(Me.CheckBox04Alt)
        Me.tabPanel5.Controls.Add(Me.CheckBox05)
        Me.tabPanel5.Controls.Add(Me.CheckBox052)
        Me.tabPanel5.Controls.Add(Me.CheckBox053)
        Me.tabPanel5.Controls.Add(Me.CheckBox054)
        Me.tabPanel5.Controls.Add(Me.CheckBox05Alt)
        Me.tabPanel5.Controls.Add(Me.CheckBox062)
        Me.tabPanel5.Controls.Add(Me.CheckBox063)
        Me.tabPanel5.Controls.Add(Me.CheckBox07)
        Me.tabPanel5.Controls.Add(Me.CheckBox082)
        Me.tabPanel5.Controls.Add(Me.CheckBox09)
        Me.tabPanel5.Controls.Add(Me.CheckBox10)
        Me.tabPanel5.Controls.Add(Me.CheckBox102)
        Me.tabPanel5.Controls.Add(Me.CheckBox103)
        Me.tabPanel5.Controls.Add(Me.CheckBox11)
        Me.tabPanel5.Controls.Add(Me.CheckBox112)
        Me.tabPanel5.Controls.Add(Me.CheckBox113)
        Me.tabPanel5.Controls.Add(Me.CheckBox12)
        Me.tabPanel5.Controls.Add(Me.CheckBox122)
        Me.tabPanel5.Controls.Add(Me.CheckBox13)
        Me.tabPanel5.Controls.Add(Me.CheckBox132)
        Me.tabPanel5.Controls.Add(Me.CheckBox14)
        Me.tabPanel5.Controls.Add(Me.CheckBox142)
        Me.tabPanel5.Controls.Add(Me.CheckBox15)
        Me.tabPanel5.Controls.Add(Me.CheckBox152)
        Me.tabPanel5.Controls.Add(Me.CheckBox16)
        Me.tabPanel5.Controls.Add(Me.CheckBox162)
        Me.tabPanel5.Controls.Add(Me.CheckBox16Alt)
        Me.tabPanel5.Controls.Add(Me.CheckBox17)
        Me.tabPanel5.Controls.Add(Me.CheckBox172)
        Me.tabPanel5.Controls.Add(Me.CheckBox17Alt)
        Me.tabPanel5.Controls.Add(Me.CheckBox18)
        Me.tabPanel5.Controls.Add(Me.CheckBox182)
        Me.tabPanel5.Controls.Add(Me.CheckBox19)
        Me.tabPanel5.Controls.Add(Me.CheckBox192)
        Me.tabPanel5.Controls.Add(Me.CheckBox1Alt)
        Me.tabPanel5.Controls.Add(Me.CheckBox1Ctl)
        Me.tabPanel5.Controls.Add(Me.CheckBox20)
        Me.tabPanel5.Controls.Add(Me.CheckBox202)
        Me.tabPanel5.Controls.Add(Me.CheckBox21)
        Me.tabPanel5.Controls.Add(Me.CheckBox212)
        Me.tabPanel5.Controls.Add(Me.CheckBox22)
        Me.tabPanel5.Controls.Add(Me.CheckBox222)
        Me.tabPanel5.Controls.Add(Me.CheckBox22Alt)
        Me.tabPanel5.Controls.Add(Me.CheckBox23)
        Me.tabPanel5.Controls.Add(Me.CheckBox232)
        Me.tabPanel5.Controls.Add(Me.CheckBox24)
        Me.tabPanel5.Controls.Add(Me.CheckBox242)
        Me.tabPanel5.Controls.Add(Me.CheckBox25)
        Me.tabPanel5.Controls.Add(Me.CheckBox252)
        Me.tabPanel5.Controls.Add(Me.CheckBox26)
        Me.tabPanel5.Controls.Add(Me.CheckBox27)
        Me.tabPanel5.Controls.Add(Me.CheckBox28)
        Me.tabPanel5.Controls.Add(Me.CheckBox29)
        Me.tabPanel5.Controls.Add(Me.CheckBox2Alt)
        Me.tabPanel5.Controls.Add(Me.CheckBox30)
        Me.tabPanel5.Controls.Add(Me.CheckBox31)
        Me.tabPanel5.Controls.Add(Me.CheckBox32)
        Me.tabPanel5.Controls.Add(Me.CheckBox32Alt)
        Me.tabPanel5.Controls.Add(Me.CheckBox33)
        Me.tabPanel5.Controls.Add(Me.CheckBox36)
        Me.tabPanel5.Controls.Add(Me.CheckBox39)
        Me.tabPanel5.Controls.Add(Me.CheckBox3Alt)
        Me.tabPanel5.Controls.Add(Me.CheckBox41)
        Me.tabPanel5.Controls.Add(Me.CheckBox43)
        Me.tabPanel5.Controls.Add(Me.CheckBox45)
        Me.tabPanel5.Controls.Add(Me.CheckBox47)
        Me.tabPanel5.Controls.Add(Me.CheckBox4Alt)
        Me.tabPanel5.Controls.Add(Me.CheckBox54)
        Me.tabPanel5.Controls.Add(Me.CheckBox5Alt)
        Me.tabPanel5.Controls.Add(Me.CheckBox6)
        Me.tabPanel5.Controls.Add(Me.CheckBox6Alt)
        Me.tabPanel5.Controls.Add(Me.CheckBox7)
        Me.tabPanel5.Controls.Add(Me.CheckBox7Alt)
        Me.tabPanel5.Controls.Add(Me.CheckBox8)
        Me.tabPanel5.Controls.Add(Me.CheckBox9)
        Me.tabPanel5.Controls.Add(Me.CheckBoxControl56)
        Me.tabPanel5.Controls.Add(Me.CheckBoxControl60)
        Me.tabPanel5.Controls.Add(Me.CheckBoxControl62)
        Me.tabPanel5.Controls.Add(Me.CheckBoxControl64)
        Me.tabPanel5.Controls.Add(Me.CheckBoxControl74)
        Me.tabPanel5.Controls.Add(Me.CheckBoxNc1)
        Me.tabPanel5.Controls.Add(Me.CheckBoxNc3)
        Me.tabPanel5.Controls.Add(Me.CheckBoxNc5)
        Me.tabPanel5.Controls.Add(Me.CheckBoxNc7)
        Me.tabPanel5.Controls.Add(Me.CheckBoxNcSlot1)
        Me.tabPanel5.Controls.Add(Me.CheckBoxNcSlot2)
        Me.tabPanel5.Controls.Add(Me.CheckBoxNcSlot3)
        Me.tabPanel5.Controls.Add(Me.CheckBoxNcSlot4)
        Me.tabPanel5.Controls.Add(Me.CheckBoxNcSlot5)
        Me.tabPanel5.Controls.Add(Me.CheckBoxNcSlot6)
        Me.tabPanel5.Controls.Add(Me.CheckBoxNcSlot7)
        Me.tabPanel5.Controls.Add(Me.CheckedList1)
        Me.tabPanel5.Controls.Add(Me.CheckedList2)
        Me.tabPanel5.Controls.Add(Me.CheckedList3)
        Me.tabPanel5.Controls.Add(Me.CheckedList4)
        Me.tabPanel5.Controls.Add(Me.CheckedList5)
        Me.tabPanel5.Controls.Add(Me.CheckedList6)
        Me.tabPanel5.Controls.Add(Me.CheckedList7)
        Me.tabPanel5.Controls.Add(Me.CloseButton)
        Me.tabPanel5.Controls.Add(Me.Combo01)
        Me.tabPanel5.Controls.Add(Me.Combo02)
        Me.tabPanel5.Controls.Add(Me.Combo03)
        Me.tabPanel5.Controls.Add(Me.Combo04)
        Me.tabPanel5.Controls.Add(Me.Combo05)
        Me.tabPanel5.Controls.Add(Me.Combo06)
        Me.tabPanel5.Controls.Add(Me.Combo07)
        Me.tabPanel5.Controls.Add(Me.Combo08)
        Me.tabPanel5.Controls.Add(Me.Combo09)
        Me.tabPanel5.Controls.Add(Me.Combo1)
        Me.tabPanel5.Controls.Add(Me.Combo10)
        Me.tabPanel5.Controls.Add(Me.Combo11)
        Me.tabPanel5.Controls.Add(Me.Combo12)
        Me.tabPanel5.Controls.Add(Me.Combo13)
        Me.tabPanel5.Controls.Add(Me.Combo14)
        Me.tabPanel5.Controls.Add(Me.Combo15)
        Me.tabPanel5.Controls.Add(Me.Combo16)
        Me.tabPanel5.Controls.Add(Me.Combo2)
        Me.tabPanel5.Controls.Add(Me.Combo3)
        Me.tabPanel5.Controls.Add(Me.Combo4)
        Me.tabPanel5.Controls.Add(Me.Combo5)
        Me.tabPanel5.Controls.Add(Me.Combo6)
        Me.tabPanel5.Controls.Add(Me.Combo7)
        Me.tabPanel5.Controls.Add(Me.Combo8)
        Me.tabPanel5.Controls.Add(Me.Combo9)
        Me.tabPanel5.Controls.Add(Me.ComboBox01)
        Me.tabPanel5.Controls.Add(Me.ComboBox012)
        Me.tabPanel5.Controls.Add(Me.ComboBox02)
        Me.tabPanel5.Controls.Add(Me.ComboBox023)
        Me.tabPanel5.Controls.Add(Me.ComboBox02Alt)
        Me.tabPanel5.Controls.Add(Me.ComboBox03)
        Me.tabPanel5.Controls.Add(Me.ComboBox032)
        Me.tabPanel5.Controls.Add(Me.ComboBox04)
        Me.tabPanel5.Controls.Add(Me.ComboBox05)
        Me.tabPanel5.Controls.Add(Me.ComboBox052)
        Me.tabPanel5.Controls.Add(Me.ComboBox06)
        Me.tabPanel5.Controls.Add(Me.ComboBox062)
        Me.tabPanel5.Controls.Add(Me.ComboBox07)
        Me.tabPanel5.Controls.Add(Me.ComboBox072)
        Me.tabPanel5.Controls.Add(Me.ComboBox08)
        Me.tabPanel5.Controls.Add(Me.ComboBox09)
        Me.tabPanel5.Controls.Add(Me.ComboBox1)
        Me.tabPanel5.Controls.Add(Me.ComboBox10)
        Me.tabPanel5.Controls.Add(Me.ComboBox11)
        Me.tabPanel5.Controls.Add(Me.ComboBox12)
        Me.tabPanel5.Controls.Add(Me.ComboBox13)
        Me.tabPanel5.Controls.Add(Me.ComboBox14)
        Me.tabPanel5.Controls.Add(Me.ComboBox15)
        Me.tabPanel5.Controls.Add(Me.ComboBox16)
        Me.tabPanel5.Controls.Add(Me.ComboBox17)
        Me.tabPanel5.Controls.Add(Me.ComboBox18)
        Me.tabPanel5.Controls.Add(Me.ComboBox19)
        Me.tabPanel5.Controls.Add(Me.ComboBox1Alt)
        Me.tabPanel5.Controls.Add(Me.ComboBox2)
        Me.tabPanel5.Controls.Add(Me.ComboBox22)
        Me.tabPanel5.Controls.Add(Me.ComboBox222)
        Me.tabPanel5.Controls.Add(Me.ComboBox2Alt)
        Me.tabPanel5.Controls.Add(Me.ComboBox3)
        Me.tabPanel5.Controls.Add(Me.ComboBox32)
        Me.tabPanel5.Controls.Add(Me.ComboBox4)
        Me.tabPanel5.Controls.Add(Me.ComboBox42)
        Me.tabPanel5.Controls.Add(Me.ComboBox5)
        Me.tabPanel5.Controls.Add(Me.ComboBox52)
        Me.tabPanel5.Controls.Add(Me.ComboBox6)
        Me.tabPanel5.Controls.Add(Me.ComboBox7)
        Me.tabPanel5.Controls.Add(Me.ComboBox8)
        Me.tabPanel5.Controls.Add(Me.ComboBox9)
        Me.tabPanel5.Controls.Add(Me.ComboBoxControl100)
        Me.tabPanel5.Controls.Add(Me.ComboBoxControl106)
        Me.tabPanel5.Controls.Add(Me.ComboBoxControl44)
        Me.tabPanel5.Controls.Add(Me.ComboBoxControl48)
        Me.tabPanel5.Controls.Add(Me.ComboBoxControl52)
        Me.tabPanel5.Controls.Add(Me.ComboBoxControl76)
        Me.tabPanel5.Controls.Add(Me.ComboBoxControl80)
        Me.tabPanel5.Controls.Add(Me.ComboBoxControl94)
        Me.tabPanel5.Controls.Add(Me.ComboBoxNc10)
        Me.tabPanel5.Controls.Add(Me.ComboBoxNc2)
        Me.tabPanel5.Controls.Add(Me.ComboBoxNc8)
        Me.tabPanel5.Controls.Add(Me.ComboBoxNcSlot1)
        Me.tabPanel5.Controls.Add(Me.ComboBoxNcSlot2)
        Me.tabPanel5.Controls.Add(Me.CopyButton)
        Me.tabPanel5.Controls.Add(Me.DeleteButton)
        Me.tabPanel5.Controls.Add(Me.ErrorPanel)
        Me.tabPanel5.Controls.Add(Me.ExportButton2)
        Me.tabPanel5.Controls.Add(Me.ExtraSymbolSplitButton)
        Me.tabPanel5.Controls.Add(Me.FrameLine)
        Me.tabPanel5.Controls.Add(Me.Heading3)
        Me.tabPanel5.Controls.Add(Me.HeadingUnderline23)
        Me.tabPanel5.Controls.Add(Me.Label012)
        Me.tabPanel5.Controls.Add(Me.Label022)
        Me.tabPanel5.Controls.Add(Me.Label032)
        Me.tabPanel5.Controls.Add(Me.Label062)
        Me.tabPanel5.Controls.Add(Me.Label082)
        Me.tabPanel5.Controls.Add(Me.Label092)
        Me.tabPanel5.Controls.Add(Me.Label114)
        Me.tabPanel5.Controls.Add(Me.Label132)
        Me.tabPanel5.Controls.Add(Me.LegendGroupColumnCheckBox)
        Me.tabPanel5.Controls.Add(Me.LegendGroupTitleTextBox)
        Me.tabPanel5.Controls.Add(Me.LegendLabelSpacingSpinBox)
        Me.tabPanel5.Controls.Add(Me.LegendLabelTitleTextBox)
        Me.tabPanel5.Controls.Add(Me.LegendPanel)
        Me.tabPanel5.Controls.Add(Me.ListBox01)
        Me.tabPanel5.Controls.Add(Me.ListBox1)
        Me.tabPanel5.Controls.Add(Me.ListBox2)
        Me.tabPanel5.Controls.Add(Me.NextButton)
        Me.tabPanel5.Controls.Add(Me.OkButton)
        Me.tabPanel5.Controls.Add(Me.Panel01)
        Me.tabPanel5.Controls.Add(Me.Panel012)
        Me.tabPanel5.Controls.Add(Me.Panel012Alt)
        Me.tabPanel5.Controls.Add(Me.Panel022)
        Me.tabPanel5.Controls.Add(Me.Panel022Alt)
        Me.tabPanel5.Controls.Add(Me.Panel024)
        Me.tabPanel5.Controls.Add(Me.Panel03)
        Me.tabPanel5.Controls.Add(Me.Panel032)
        Me.tabPanel5.Controls.Add(Me.Panel032Alt)
        Me.tabPanel5.Controls.Add(Me.Panel033)
        Me.tabPanel5.Controls.Add(Me.Panel04)
        Me.tabPanel5.Controls.Add(Me.Panel043)
        Me.tabPanel5.Controls.Add(Me.Panel04Alt)
        Me.tabPanel5.Controls.Add(Me.Panel05)
        Me.tabPanel5.Controls.Add(Me.Panel052)
        Me.tabPanel5.Controls.Add(Me.Panel05Alt)
        Me.tabPanel5.Controls.Add(Me.Panel06)
        Me.tabPanel5.Controls.Add(Me.Panel062)
        Me.tabPanel5.Controls.Add(Me.Panel07)
        Me.tabPanel5.Controls.Add(Me.Panel082)
        Me.tabPanel5.Controls.Add(Me.Panel09)
        Me.tabPanel5.Controls.Add(Me.Panel092)
        Me.tabPanel5.Controls.Add(Me.Panel103)
        Me.tabPanel5.Controls.Add(Me.Panel10Alt)
        Me.tabPanel5.Controls.Add(Me.Panel112)
        Me.tabPanel5.Controls.Add(Me.Panel11Alt)
        Me.tabPanel5.Controls.Add(Me.Panel122)
        Me.tabPanel5.Controls.Add(Me.Panel122Alt)
        Me.tabPanel5.Controls.Add(Me.Panel12Alt)
        Me.tabPanel5.Controls.Add(Me.Panel132)
        Me.tabPanel5.Controls.Add(Me.Panel14Alt)
        Me.tabPanel5.Controls.Add(Me.Panel15Alt)
        Me.tabPanel5.Controls.Add(Me.Panel16Alt)
        Me.tabPanel5.Controls.Add(Me.Panel17Alt)
        Me.tabPanel5.Controls.Add(Me.Panel18)
        Me.tabPanel5.Controls.Add(Me.Panel1Ctl)
        Me.tabPanel5.Controls.Add(Me.Panel20)
        Me.tabPanel5.Controls.Add(Me.Panel23)
        Me.tabPanel5.Controls.Add(Me.Panel31)
        Me.tabPanel5.Controls.Add(Me.Panel322)
        Me.tabPanel5.Controls.Add(Me.Panel332)
        Me.tabPanel5.Controls.Add(Me.Panel37)
        Me.tabPanel5.Controls.Add(Me.Panel3Alt)
        Me.tabPanel5.Controls.Add(Me.Panel4Alt)
        Me.tabPanel5.Controls.Add(Me.Panel51)
        Me.tabPanel5.Controls.Add(Me.Panel522)
        Me.tabPanel5.Controls.Add(Me.Panel62)
        Me.tabPanel5.Controls.Add(Me.Panel6Alt)
        Me.tabPanel5.Controls.Add(Me.Panel72)
        Me.tabPanel5.Controls.Add(Me.Panel82)
        Me.tabPanel5.Controls.Add(Me.Panel9Alt)
        Me.tabPanel5.Controls.Add(Me.PanelControl58)
        Me.tabPanel5.Controls.Add(Me.PanelControl68)
        Me.tabPanel5.Controls.Add(Me.PanelControl98)
        Me.tabPanel5.Controls.Add(Me.PanelNcSlot11)
        Me.tabPanel5.Controls.Add(Me.PanelNcSlot12)
        Me.tabPanel5.Controls.Add(Me.PanelNcSlot13)
        Me.tabPanel5.Controls.Add(Me.PanelNcSlot3)
        Me.tabPanel5.Controls.Add(Me.PanelNcSlot4)
        Me.tabPanel5.Controls.Add(Me.PanelNcSlot5)
        Me.tabPanel5.Controls.Add(Me.PanelNcSlot6)
        Me.tabPanel5.Controls.Add(Me.PanelNcSlot7)
        Me.tabPanel5.Controls.Add(Me.PanelNcSlot9)
        Me.tabPanel5.Controls.Add(Me.PanelSlot10)
        Me.tabPanel5.Controls.Add(Me.PanelSlot11)
        Me.tabPanel5.Controls.Add(Me.PanelSlot12)
        Me.tabPanel5.Controls.Add(Me.PanelSlot13)
        Me.tabPanel5.Controls.Add(Me.PanelSlot14)
        Me.tabPanel5.Controls.Add(Me.PanelSlot15)
        Me.tabPanel5.Controls.Add(Me.PanelSlot16)
        Me.tabPanel5.Controls.Add(Me.PanelSlot17)
        Me.tabPanel5.Controls.Add(Me.PanelSlot18)
        Me.tabPanel5.Controls.Add(Me.PanelSlot19)
        Me.tabPanel5.Controls.Add(Me.PanelSlot20)
        Me.tabPanel5.Controls.Add(Me.PanelSlot21)
        Me.tabPanel5.Controls.Add(Me.PanelSlot22)
        Me.tabPanel5.Controls.Add(Me.PanelSlot23)
        Me.tabPanel5.Controls.Add(Me.PanelSlot24)
        Me.tabPanel5.Controls.Add(Me.PanelSlot25)
        Me.tabPanel5.Controls.Add(Me.PanelSlot26)
        Me.tabPanel5.Controls.Add(Me.PanelSlot28)
        Me.tabPanel5.Controls.Add(Me.PanelSlot29)
        Me.tabPanel5.Controls.Add(Me.PanelSlot30)
        Me.tabPanel5.Controls.Add(Me.PanelSlot31)
        Me.tabPanel5.Controls.Add(Me.PanelSlot5)
        Me.tabPanel5.Controls.Add(Me.PanelSlot6)
        Me.tabPanel5.Controls.Add(Me.PanelSlot7)
        Me.tabPanel5.Controls.Add(Me.PanelSlot8)
        Me.tabPanel5.Controls.Add(Me.PanelSlot9)
        Me.tabPanel5.Controls.Add(Me.PrintButton)
        Me.tabPanel5.Controls.Add(Me.RadioButtonEight)
        Me.tabPanel5.Controls.Add(Me.RadioButtonEighteen)
        Me.tabPanel5.Controls.Add(Me.RadioButtonEleven)
        Me.tabPanel5.Controls.Add(Me.RadioButtonFifteen)
        Me.tabPanel5.Controls.Add(Me.RadioButtonFive)
        Me.tabPanel5.Controls.Add(Me.RadioButtonFour)
        Me.tabPanel5.Controls.Add(Me.RadioButtonFourteen)
        Me.tabPanel5.Controls.Add(Me.RadioButtonNcSlot1)
        Me.tabPanel5.Controls.Add(Me.RadioButtonNcSlot2)
        Me.tabPanel5.Controls.Add(Me.RadioButtonNcSlot3)
        Me.tabPanel5.Controls.Add(Me.RadioButtonNcSlot4)
        Me.tabPanel5.Controls.Add(Me.RadioButtonNine)
        Me.tabPanel5.Controls.Add(Me.RadioButtonNineteen)
        Me.tabPanel5.Controls.Add(Me.RadioButtonOne)
        Me.tabPanel5.Controls.Add(Me.RadioButtonSeven)
        Me.tabPanel5.Controls.Add(Me.RadioButtonSeventeen)
        Me.tabPanel5.Controls.Add(Me.RadioButtonSix)
        Me.tabPanel5.Controls.Add(Me.RadioButtonSixteen)
        Me.tabPanel5.Controls.Add(Me.RadioButtonTen)
        Me.tabPanel5.Controls.Add(Me.RadioButtonThirteen)
        Me.tabPanel5.Controls.Add(Me.RadioButtonThree)
        Me.tabPanel5.Controls.Add(Me.RadioButtonTwelve)
        Me.tabPanel5.Controls.Add(Me.RadioButtonTwenty)
        Me.tabPanel5.Controls.Add(Me.RadioButtonTwentyOne)
        Me.tabPanel5.Controls.Add(Me.RadioButtonTwo)
        Me.tabPanel5.Controls.Add(Me.RefreshButton)
        Me.tabPanel5.Controls.Add(Me.ResetButton)
        Me.tabPanel5.Controls.Add(Me.SaveButton)
        Me.tabPanel5.Controls.Add(Me.ScaleComboBox)
        Me.tabPanel5.Controls.Add(Me.ShowErrorsCheckBox)
        Me.tabPanel5.Controls.Add(Me.ShowGridCheckBox)
        Me.tabPanel5.Controls.Add(Me.ShowGridCheckBox2)
        Me.tabPanel5.Controls.Add(Me.ShowLabelsCheckBox)
        Me.tabPanel5.Controls.Add(Me.ShowLegendCheckBox)
        Me.tabPanel5.Controls.Add(Me.ShowLegendCheckBox2)
        Me.tabPanel5.Controls.Add(Me.ShowPointsCheckBox)
        Me.tabPanel5.Controls.Add(Me.ShowTrendCheckBox)
        Me.tabPanel5.Controls.Add(Me.Spin1)
        Me.tabPanel5.Controls.Add(Me.Spin2)
        Me.tabPanel5.Controls.Add(Me.Spin3)
        Me.tabPanel5.Controls.Add(Me.Spin4)
        Me.tabPanel5.Controls.Add(Me.Spin5)
        Me.tabPanel5.Controls.Add(Me.SpinBox01)
        Me.tabPanel5.Controls.Add(Me.SpinBox01Alt)
        Me.tabPanel5.Controls.Add(Me.SpinBox02)
        Me.tabPanel5.Controls.Add(Me.SpinBox03)
        Me.tabPanel5.Controls.Add(Me.SpinBox04)
        Me.tabPanel5.Controls.Add(Me.SpinBox08)
        Me.tabPanel5.Controls.Add(Me.SpinBox09)
        Me.tabPanel5.Controls.Add(Me.SpinBox11)
        Me.tabPanel5.Controls.Add(Me.SpinBox12)
        Me.tabPanel5.Controls.Add(Me.SpinBox13)
        Me.tabPanel5.Controls.Add(Me.SpinBox19)
        Me.tabPanel5.Controls.Add(Me.SpinBox1Alt)
        Me.tabPanel5.Controls.Add(Me.SpinBox23)
        Me.tabPanel5.Controls.Add(Me.SpinBox25)
        Me.tabPanel5.Controls.Add(Me.SpinBox26)
        Me.tabPanel5.Controls.Add(Me.SpinBox27)
        Me.tabPanel5.Controls.Add(Me.SpinBox2Alt)
        Me.tabPanel5.Controls.Add(Me.SpinBox2Ctl)
        Me.tabPanel5.Controls.Add(Me.SpinBox3Alt)
        Me.tabPanel5.Controls.Add(Me.SpinBox3Ctl)
        Me.tabPanel5.Controls.Add(Me.SpinBox4Alt)
        Me.tabPanel5.Controls.Add(Me.SpinBox4Ctl)
        Me.tabPanel5.Controls.Add(Me.SpinBox5)
        Me.tabPanel5.Controls.Add(Me.SpinBox5Alt)
        Me.tabPanel5.Controls.Add(Me.SpinBoxControl18)
        Me.tabPanel5.Controls.Add(Me.SpinBoxControl24)
        Me.tabPanel5.Controls.Add(Me.SpinBoxControl30)
        Me.tabPanel5.Controls.Add(Me.SpinBoxControl34)
        Me.tabPanel5.Controls.Add(Me.SpinBoxControl36)
        Me.tabPanel5.Controls.Add(Me.SpinBoxControl38)
        Me.tabPanel5.Controls.Add(Me.SpinBoxControl4)
        Me.tabPanel5.Controls.Add(Me.SpinBoxControl40)
        Me.tabPanel5.Controls.Add(Me.SpinBoxControl42)
        Me.tabPanel5.Controls.Add(Me.SpinBoxControl70)
        Me.tabPanel5.Controls.Add(Me.SpinBoxControl88)
        Me.tabPanel5.Controls.Add(Me.SpinBoxControl92)
        Me.tabPanel5.Controls.Add(Me.SpinBoxNc1)
        Me.tabPanel5.Controls.Add(Me.SpinBoxNc3)
        Me.tabPanel5.Controls.Add(Me.SpinBoxNc5)
        Me.tabPanel5.Controls.Add(Me.SpinBoxNc7)
        Me.tabPanel5.Controls.Add(Me.SpinBoxNcSlot1)
        Me.tabPanel5.Controls.Add(Me.SpinBoxNcSlot2)
        Me.tabPanel5.Controls.Add(Me.SpinBoxNcSlot3)
        Me.tabPanel5.Controls.Add(Me.SpinBoxNcSlot4)
        Me.tabPanel5.Controls.Add(Me.SpinBoxNcSlot5)
        Me.tabPanel5.Controls.Add(Me.SpinBoxOne)
        Me.tabPanel5.Controls.Add(Me.SpinBoxThree)
        Me.tabPanel5.Controls.Add(Me.SpinBoxTwo)
        Me.tabPanel5.Controls.Add(Me.Split1)
        Me.tabPanel5.Controls.Add(Me.Split2)
        Me.tabPanel5.Controls.Add(Me.SplitButton01)
        Me.tabPanel5.Controls.Add(Me.SplitButton012)
        Me.tabPanel5.Controls.Add(Me.SplitButton01Alt)
        Me.tabPanel5.Controls.Add(Me.SplitButton02)
        Me.tabPanel5.Controls.Add(Me.SplitButton10)
        Me.tabPanel5.Controls.Add(Me.SplitButton12)
        Me.tabPanel5.Controls.Add(Me.SplitButton1Alt)
        Me.tabPanel5.Controls.Add(Me.SplitButton22)
        Me.tabPanel5.Controls.Add(Me.SplitButton2Alt)
        Me.tabPanel5.Controls.Add(Me.SplitButton3)
        Me.tabPanel5.Controls.Add(Me.SplitButton32)
        Me.tabPanel5.Controls.Add(Me.SplitButton4)
        Me.tabPanel5.Controls.Add(Me.SplitButton5)
        Me.tabPanel5.Controls.Add(Me.SplitButton6)
        Me.tabPanel5.Controls.Add(Me.SplitButton7)
        Me.tabPanel5.Controls.Add(Me.SplitButton8)
        Me.tabPanel5.Controls.Add(Me.SplitButton9)
        Me.tabPanel5.Controls.Add(Me.StatusPanel2)
        Me.tabPanel5.Controls.Add(Me.StatusUnderline)
        Me.tabPanel5.Controls.Add(Me.SymbolButton)
        Me.tabPanel5.Controls.Add(Me.TextBox01)
        Me.tabPanel5.Controls.Add(Me.TextBox1Ctl)
        Me.tabPanel5.Controls.Add(Me.TextBox2Ctl)
        Me.tabPanel5.Controls.Add(Me.TextBox3Ctl)
        Me.tabPanel5.Controls.Add(Me.TextBoxControl102)
        Me.tabPanel5.Controls.Add(Me.TextBoxNcSlot1)
        Me.tabPanel5.Controls.Add(Me.TextBoxNcSlot2)
        Me.tabPanel5.Controls.Add(Me.UseLogScaleCheckBox)
        Me.tabPanel5.Controls.Add(Me.VerticalLabelSpacingSpinBox)
        Me.tabPanel5.Controls.Add(Me.VerticalLabelTitleTextBox)
        Me.tabPanel5.Controls.Add(Me.YAxisLine)
        Me.tabPanel5.Controls.Add(Me.ZoomOutButton)
        Me.tabPanel5.Controls.Add(Me.HelpButton)
        Me.tabPanel5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tabPanel5.Name = "tabPanel5"
        '
        'tabPage_3
        '
        Me.tabPage_3.Controls.Add(Me.tabPanel3)
        Me.tabPage_3.Controls.Add(Me.TabPanel_3)
        Me.tabPage_3.Name = "tabPage_3"
        Me.tabPage_3.Size = New System.Drawing.Size(600, 450)
        Me.tabPanel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tabPanel3.Name = "tabPanel3"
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
        Me.checkMinorTicksBottom.Name = "checkMinorTicksBottom"
        Me.checkMinorTicksTop.Name = "checkMinorTicksTop"
        Me.checkTopLabel.Name = "checkTopLabel"
        Me.panelNC19.Name = "panelNC19"
        Me.btnLeftAxisLine.Name = "btnLeftAxisLine"
        Me.btnBottomAxisLine.Name = "btnBottomAxisLine"
        Me.btnLine2Vert.Name = "btnLine2Vert"
        Me.btnLine1Vert.Name = "btnLine1Vert"
        Me.btnGridMinorV.Name = "btnGridMinorV"
        Me.btnGridMajorV.Name = "btnGridMajorV"
        Me.btnLine2Hort.Name = "btnLine2Hort"
        Me.btnLine1Hort.Name = "btnLine1Hort"
        Me.btnGridMinorH.Name = "btnGridMinorH"
        Me.btnGridMajorH.Name = "btnGridMajorH"
        Me.btnLinRegYXLineFmt.Name = "btnLinRegYXLineFmt"
        Me.btnHMean.Name = "btnHMean"
        Me.btnVMean.Name = "btnVMean"
        Me.btnConnect.Name = "btnConnect"
        Me.btnSpline.Name = "btnSpline"
        Me.btnMedSmooth.Name = "btnMedSmooth"
        Me.btnLOESS.Name = "btnLOESS"
        Me.btnPolyLine.Name = "btnPolyLine"
        Me.btnCLLineFmt.Name = "btnCLLineFmt"
        Me.btnPLLineFmt.Name = "btnPLLineFmt"
        Me.btnResidsFmt.Name = "btnResidsFmt"
        Me.headingLinReg.Name = "headingLinReg"
        Me.panelNC27.Name = "panelNC27"
        Me.panelNC17.Name = "panelNC17"
        Me.panelNC33.Name = "panelNC33"
        Me.label56.Name = "label56"
        Me.label16.Name = "label16"
        Me.headingUnderline35.Name = "headingUnderline35"
        Me.panelNC30.Name = "panelNC30"
        Me.headingUnderline34.Name = "headingUnderline34"
        Me.panelNC21.Name = "panelNC21"
        Me.headingUnderline33.Name = "headingUnderline33"
        Me.label141.Name = "label141"
        Me.label144.Name = "label144"
        Me.btnTopLabelShift.Name = "btnTopLabelShift"
        Me.btnLeftLabelShift.Name = "btnLeftLabelShift"
        Me.btnTitleBottom2Shift.Name = "btnTitleBottom2Shift"
        Me.btnTitleTop1Shift.Name = "btnTitleTop1Shift"
        Me.btnTitleBottom1Shift.Name = "btnTitleBottom1Shift"
        Me.btnTitleTop2Shift.Name = "btnTitleTop2Shift"
        Me.btnLeftRefLabShift.Name = "btnLeftRefLabShift"
        Me.btnBottomRefLabShift.Name = "btnBottomRefLabShift"
        Me.btnLegendShift.Name = "btnLegendShift"
        Me.panel1.Name = "panel1"
        Me.label150.Name = "label150"
        Me.label149.Name = "label149"
        Me.label14.Name = "label14"
        Me.headingUnderline11.Name = "headingUnderline11"
        Me.panelNC9.Name = "panelNC9"
        Me.btnBottomLabelShift.Name = "btnBottomLabelShift"
        Me.comboBottomLabel.Name = "comboBottomLabel"
        Me.checkLOESS.Name = "checkLOESS"
        Me.checkPoly.Name = "checkPoly"
        Me.checkCLLine.Name = "checkCLLine"
        Me.checkPLLine.Name = "checkPLLine"
        Me.checkResids.Name = "checkResids"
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
        Me.checkBoxPlotHort.Name = "checkBoxPlotHort"
        Me.checkBoxPlotVert.Name = "checkBoxPlotVert"
        Me.checkMajorGridX.Name = "checkMajorGridX"
        Me.checkMinorGridX.Name = "checkMinorGridX"
        Me.checkLine1Hort.Name = "checkLine1Hort"
        Me.checkLine2Vert.Name = "checkLine2Vert"
        Me.checkMajorGridY.Name = "checkMajorGridY"
        Me.checkLine1Vert.Name = "checkLine1Vert"
        Me.checkMinorGridY.Name = "checkMinorGridY"
        Me.checkLine2Hort.Name = "checkLine2Hort"
        Me.btnBottomAxisLabelFont.Name = "btnBottomAxisLabelFont"
        Me.panelNC11.Name = "panelNC11"
        Me.btnRightLabelShift.Name = "btnRightLabelShift"
        Me.comboRightLabel.Name = "comboRightLabel"
        Me.btnRightAxisLabelFont.Name = "btnRightAxisLabelFont"
        Me.panel3.Name = "panel3"
        Me.btnRightAxisLine.Name = "btnRightAxisLine"
        Me.btnTopAxisLine.Name = "btnTopAxisLine"
        Me.panelNC34.Name = "panelNC34"
        Me.btnRightRefLabShift.Name = "btnRightRefLabShift"
        Me.btnRightRefLabFont.Name = "btnRightRefLabFont"
        Me.panelNC35.Name = "panelNC35"
        Me.btnTopRefLabShift.Name = "btnTopRefLabShift"
        Me.btnTopRefLabFont.Name = "btnTopRefLabFont"
        Me.btnRightMinorTick.Name = "btnRightMinorTick"
        Me.btnRightMajorTick.Name = "btnRightMajorTick"
        Me.btnBottomMinorTick.Name = "btnBottomMinorTick"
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
        Me.comboTitleLeft1.Name = "comboTitleLeft1"
        Me.btnTitleLeft1Font.Name = "btnTitleLeft1Font"
        Me.checkTitleLeft1.Name = "checkTitleLeft1"
        Me.checkTitleLeft2.Name = "checkTitleLeft2"
        Me.panel12.Name = "panel12"
        Me.headingUnderline14.Name = "headingUnderline14"
        Me.label146.Name = "label146"
        Me.label151.Name = "label151"
        Me.label160.Name = "label160"
        Me.label161.Name = "label161"
        Me.spinBorderTop.Name = "spinBorderTop"
        Me.spinBorderTop.Maximum = 100000
        Me.spinBorderTop.Minimum = -100000
        Me.spinBorderBottom.Name = "spinBorderBottom"
        Me.spinBorderBottom.Maximum = 100000
        Me.spinBorderBottom.Minimum = -100000
        Me.spinBorderRight.Name = "spinBorderRight"
        Me.spinBorderRight.Maximum = 100000
        Me.spinBorderRight.Minimum = -100000
        Me.spinBorderLeft.Name = "spinBorderLeft"
        Me.spinBorderLeft.Maximum = 100000
        Me.spinBorderLeft.Minimum = -100000
        Me.tabButton12.Name = "tabButton12"
        '
        'tabPage_12
        '
        Me.tabPage_12.Controls.Add(Me.tabPanel12)
        Me.tabPage_12.Controls.Add(Me.TabPanel_12)
        Me.tabPage_12.Name = "tabPage_12"
        Me.tabPage_12.Size = New System.Drawing.Size(600, 450)
        Me.tabPanel12.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tabPanel12.Name = "tabPanel12"
        Me.panelBlueBorder3.Name = "panelBlueBorder3"
        Me.panelNC40.Name = "panelNC40"
        Me.headingUnderline17.Name = "headingUnderline17"
        Me.labelNC29.Name = "labelNC29"
        Me.labelNC30.Name = "labelNC30"
        Me.labelNC31.Name = "labelNC31"
        Me.labelNC34.Name = "labelNC34"
        Me.spinLegendMarginLeft.Name = "spinLegendMarginLeft"
        Me.spinLegendMarginLeft.Maximum = 100000
        Me.spinLegendMarginLeft.Minimum = -100000
        Me.spinExNumGroups.Name = "spinExNumGroups"
        Me.spinExNumGroups.Maximum = 100000
        Me.spinExNumGroups.Minimum = -100000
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
        Me.spinGLabelSymbolSizeI.Name = "spinGLabelSymbolSizeI"
        Me.spinGLabelSymbolSizeI.Maximum = 100000
        Me.spinGLabelSymbolSizeI.Minimum = -100000
        Me.SpinBox1.Name = "SpinBox1"
        Me.SpinBox1.Maximum = 100000
        Me.SpinBox1.Minimum = -100000
        Me.Button1.Name = "Button1"
        Me.Panel2.Name = "Panel2"
        Me.HeadingUnderline1.Name = "HeadingUnderline1"
        Me.TextBox1.Name = "TextBox1"
        Me.Label1.Name = "Label1"
        Me.TextBox2.Name = "TextBox2"
        Me.Label2.Name = "Label2"
        Me.TextBox3.Name = "TextBox3"
        Me.Label3.Name = "Label3"
        Me.TextBox4.Name = "TextBox4"
        Me.SplitButton1.Name = "SplitButton1"
        Me.Button2.Name = "Button2"
        Me.Label4.Name = "Label4"
        Me.Label5.Name = "Label5"
        Me.Label6.Name = "Label6"
        Me.Label7.Name = "Label7"
        Me.Label8.Name = "Label8"
        Me.Label9.Name = "Label9"
        Me.Label10.Name = "Label10"
        Me.Button3.Name = "Button3"
        Me.Panel5.Name = "Panel5"
        Me.Button4.Name = "Button4"
        Me.TextBox5.Name = "TextBox5"
        Me.TextBox6.Name = "TextBox6"
        Me.TextBox7.Name = "TextBox7"
        Me.SpinBox2.Name = "SpinBox2"
        Me.SpinBox2.Maximum = 100000
        Me.SpinBox2.Minimum = -100000
        Me.Label11.Name = "Label11"
        Me.SpinBox3.Name = "SpinBox3"
        Me.SpinBox3.Maximum = 100000
        Me.SpinBox3.Minimum = -100000
        Me.SpinBox4.Name = "SpinBox4"
        Me.SpinBox4.Maximum = 100000
        Me.SpinBox4.Minimum = -100000
        Me.Label12.Name = "Label12"
        Me.Button5.Name = "Button5"
        Me.Panel6.Name = "Panel6"
        Me.Label13.Name = "Label13"
        Me.TextBox8.Name = "TextBox8"
        Me.Label15.Name = "Label15"
        Me.TextBox9.Name = "TextBox9"
        Me.Label17.Name = "Label17"
        Me.Label18.Name = "Label18"
        Me.SplitButton2.Name = "SplitButton2"
        Me.HeadingUnderline2.Name = "HeadingUnderline2"
        Me.Label19.Name = "Label19"
        Me.TextBox10.Name = "TextBox10"
        Me.Button6.Name = "Button6"
        Me.Button7.Name = "Button7"
        '
        'TabPage1
        '
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Size = New System.Drawing.Size(600, 450)
        Me.Panel7.Name = "Panel7"
        Me.HeadingUnderline3.Name = "HeadingUnderline3"
        Me.Button8.Name = "Button8"
        Me.CheckBox1.Name = "CheckBox1"
        Me.dropDownErrorYDirection.Name = "dropDownErrorYDirection"
        Me.panelYErrorBarFormat.Name = "panelYErrorBarFormat"
        Me.panelXErrorBarFormat.Name = "panelXErrorBarFormat"
        Me.comboErrorXConfLevel.Name = "comboErrorXConfLevel"
        Me.dropDownErrorXType.Name = "dropDownErrorXType"
        Me.comboErrorXMultiplier.Name = "comboErrorXMultiplier"
        Me.comboErrorYConfLevel.Name = "comboErrorYConfLevel"
        Me.dropDownErrorYType.Name = "dropDownErrorYType"
        Me.comboErrorYMultiplier.Name = "comboErrorYMultiplier"
        Me.labelYCenter.Name = "labelYCenter"
        Me.dropDownYCenterType.Name = "dropDownYCenterType"
        Me.labelXCenter.Name = "labelXCenter"
        Me.dropDownXCenterType.Name = "dropDownXCenterType"
        Me.btnRawDataSymbols.Name = "btnRawDataSymbols"
        Me.checkShowRawDataSymbols.Name = "checkShowRawDataSymbols"
        Me.dropDownRawDataLoc.Name = "dropDownRawDataLoc"
        Me.panelCenter.Name = "panelCenter"
        Me.comboErrorXPercentileHigh.Name = "comboErrorXPercentileHigh"
        Me.comboErrorXPercentileLow.Name = "comboErrorXPercentileLow"
        Me.comboErrorYPercentileHigh.Name = "comboErrorYPercentileHigh"
        Me.comboErrorYPercentileLow.Name = "comboErrorYPercentileLow"
        Me.dropDownErrorYTypeMedian.Name = "dropDownErrorYTypeMedian"
        Me.dropDownErrorXTypeMedian.Name = "dropDownErrorXTypeMedian"
        Me.labelXPerc2.Name = "labelXPerc2"
        Me.labelXPerc1.Name = "labelXPerc1"
        Me.labelYPerc2.Name = "labelYPerc2"
        Me.labelYPerc1.Name = "labelYPerc1"
        Me.checkCombineGroups.Name = "checkCombineGroups"
        Me.checkGLabelCustomLabel.Name = "checkGLabelCustomLabel"
        Me.checkGLabelCustomFont.Name = "checkGLabelCustomFont"
        Me.checkGLabelCustomLayout.Name = "checkGLabelCustomLayout"
        Me.label179.Name = "label179"
        Me.label180.Name = "label180"
        Me.spinGLabelSymbolSize.Name = "spinGLabelSymbolSize"
        Me.spinGLabelSymbolSize.Maximum = 100000
        Me.spinGLabelSymbolSize.Minimum = -100000
        Me.headingUnderline39.Name = "headingUnderline39"
        Me.label173.Name = "label173"
        Me.dropDownGLabelColorSource.Name = "dropDownGLabelColorSource"
        Me.panelNC75.Name = "panelNC75"
        Me.panelNC13.Name = "panelNC13"
        Me.checkTLabelCustomLayout.Name = "checkTLabelCustomLayout"
        Me.checkTLabelCustomFont.Name = "checkTLabelCustomFont"
        Me.headingUnderline52.Name = "headingUnderline52"
        Me.panel9.Name = "panel9"
        Me.label187.Name = "label187"
        Me.headingUnderline56.Name = "headingUnderline56"
        Me.panel10.Name = "panel10"
        Me.labelNC40.Name = "labelNC40"
        Me.dropDownTLabelWidthSource.Name = "dropDownTLabelWidthSource"
        Me.label191.Name = "label191"
        Me.dropDownTLabelColorSource.Name = "dropDownTLabelColorSource"
        Me.btnTLabelShift.Name = "btnTLabelShift"
        Me.btnTLabelFont.Name = "btnTLabelFont"
        Me.headingUnderline57.Name = "headingUnderline57"
        Me.spinTLabelWidthI.Name = "spinTLabelWidthI"
        Me.spinTLabelWidthI.Maximum = 100000
        Me.spinTLabelWidthI.Minimum = -100000
        Me.btnTLabelShiftI.Name = "btnTLabelShiftI"
        Me.btnTLabelFontI.Name = "btnTLabelFontI"
        Me.spinTLabelLengthI.Name = "spinTLabelLengthI"
        Me.spinTLabelLengthI.Maximum = 100000
        Me.spinTLabelLengthI.Minimum = -100000
        Me.checkTLabelCustomLength.Name = "checkTLabelCustomLength"
        Me.checkTLabelCustomWidth.Name = "checkTLabelCustomWidth"
        Me.spinTLabelLength.Name = "spinTLabelLength"
        Me.spinTLabelLength.Maximum = 100000
        Me.spinTLabelLength.Minimum = -100000
        Me.label178.Name = "label178"
        Me.spinTLabelWidth.Name = "spinTLabelWidth"
        Me.spinTLabelWidth.Maximum = 100000
        Me.spinTLabelWidth.Minimum = -100000
        Me.panelNC76.Name = "panelNC76"
        Me.comboTrendLineLabel.Name = "comboTrendLineLabel"
        Me.label185.Name = "label185"
        '
        'tabPage17
        '
        Me.tabPage17.Name = "tabPage17"
        Me.tabPage17.Size = New System.Drawing.Size(600, 450)
        Me.panelNC78.Name = "panelNC78"
        '
        'tabPage18
        '
        Me.tabPage18.Name = "tabPage18"
        Me.tabPage18.Size = New System.Drawing.Size(600, 450)
        Me.panelNC82.Name = "panelNC82"
        Me.panelNC86.Name = "panelNC86"
        Me.panelNC85.Name = "panelNC85"
        Me.panelNC84.Name = "panelNC84"
        Me.panelNC90.Name = "panelNC90"
        Me.panelNC89.Name = "panelNC89"
        Me.panelNC88.Name = "panelNC88"
        Me.panelNC87.Name = "panelNC87"
        Me.panelNC91.Name = "panelNC91"
        Me.panelNC92.Name = "panelNC92"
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
        Me.panelNC79.Name = "panelNC79"
        Me.panelNC81.Name = "panelNC81"
        Me.panelNC83.Name = "panelNC83"
        Me.spinVLabelLengthI.Name = "spinVLabelLengthI"
        Me.spinVLabelLengthI.Maximum = 100000
        Me.spinVLabelLengthI.Minimum = -100000
        Me.panelNC93.Name = "panelNC93"
        Me.spinVLabelWidthI.Name = "spinVLabelWidthI"
        Me.spinVLabelWidthI.Maximum = 100000
        Me.spinVLabelWidthI.Minimum = -100000
        Me.panelNC94.Name = "panelNC94"
        Me.btnVLabelShiftI.Name = "btnVLabelShiftI"
        Me.panelNC95.Name = "panelNC95"
        Me.btnVLabelFontI.Name = "btnVLabelFontI"
        Me.label186.Name = "label186"
        Me.checkVLabCustomLength.Name = "checkVLabCustomLength"
        Me.checkVLabCustomWidth.Name = "checkVLabCustomWidth"
        Me.checkVLabCustomLayout.Name = "checkVLabCustomLayout"
        Me.checkVLabCustomFont.Name = "checkVLabCustomFont"
        Me.headingUnderline58.Name = "headingUnderline58"
        Me.panel11.Name = "panel11"
        Me.panelNC96.Name = "panelNC96"
        Me.spinVLabelWidth.Name = "spinVLabelWidth"
        Me.spinVLabelWidth.Maximum = 100000
        Me.spinVLabelWidth.Minimum = -100000
        Me.label192.Name = "label192"
        Me.spinVLabelLength.Name = "spinVLabelLength"
        Me.spinVLabelLength.Maximum = 100000
        Me.spinVLabelLength.Minimum = -100000
        Me.label193.Name = "label193"
        Me.labelNC54.Name = "labelNC54"
        Me.dropDownVLabelWidthSource.Name = "dropDownVLabelWidthSource"
        Me.headingUnderline59.Name = "headingUnderline59"
        Me.panelNC98.Name = "panelNC98"
        Me.panelNC99.Name = "panelNC99"
        Me.panelNC102.Name = "panelNC102"
        Me.btnSLabelShiftI.Name = "btnSLabelShiftI"
        Me.panelNC119.Name = "panelNC119"
        Me.btnSLabelFontI.Name = "btnSLabelFontI"
        Me.label205.Name = "label205"
        Me.checkSLabCustomLayout.Name = "checkSLabCustomLayout"
        Me.checkSLabCustomFont.Name = "checkSLabCustomFont"
        Me.headingUnderline62.Name = "headingUnderline62"
        Me.panel14.Name = "panel14"
        Me.headingUnderline61.Name = "headingUnderline61"
        Me.textBoxValueLineLabel.Name = "textBoxValueLineLabel"
        Me.textBoxRefSymbolLabel.Name = "textBoxRefSymbolLabel"
        Me.checkShowByGroups.Name = "checkShowByGroups"
        Me.radio25.Name = "radio25"
        Me.radio24.Name = "radio24"
        Me.radio23.Name = "radio23"
        Me.radio22.Name = "radio22"
        Me.checkLegendSymbolDisplay.Name = "checkLegendSymbolDisplay"
        Me.spinLegendSpacingAfter.Name = "spinLegendSpacingAfter"
        Me.spinLegendSpacingAfter.Maximum = 100000
        Me.spinLegendSpacingAfter.Minimum = -100000
        Me.labelNC58.Name = "labelNC58"
        Me.dropDownLegendEntryOrder.Name = "dropDownLegendEntryOrder"
        Me.checkLegendNewColGroup.Name = "checkLegendNewColGroup"
        Me.label231.Name = "label231"
        Me.panelNC139.Name = "panelNC139"
        Me.checkLegendShowTitle2.Name = "checkLegendShowTitle2"
        Me.panelNC101.Name = "panelNC101"
        Me.btnLegend2Shift.Name = "btnLegend2Shift"
        Me.comboLegend2.Name = "comboLegend2"
        Me.btnLegend2Font.Name = "btnLegend2Font"
        Me.checkLegendShowTitle.Name = "checkLegendShowTitle"
        Me.checkLegendNewColTrend.Name = "checkLegendNewColTrend"
        Me.panelNC141.Name = "panelNC141"
        Me.spinGLabVSpace.Name = "spinGLabVSpace"
        Me.spinGLabVSpace.Maximum = 100000
        Me.spinGLabVSpace.Minimum = -100000
        Me.checkLegendVSpaceGroup.Name = "checkLegendVSpaceGroup"
        Me.panelNC142.Name = "panelNC142"
        Me.spinTLabVSpace.Name = "spinTLabVSpace"
        Me.spinTLabVSpace.Maximum = 100000
        Me.spinTLabVSpace.Minimum = -100000
        Me.checkLegendVSpaceTrend.Name = "checkLegendVSpaceTrend"
        Me.panelNC143.Name = "panelNC143"
        Me.spinVLabVSpace.Name = "spinVLabVSpace"
        Me.spinVLabVSpace.Maximum = 100000
        Me.spinVLabVSpace.Minimum = -100000
        Me.checkLegendVSpaceValue.Name = "checkLegendVSpaceValue"
        Me.panelNC144.Name = "panelNC144"
        Me.spinRLabVSpace.Name = "spinRLabVSpace"
        Me.spinRLabVSpace.Maximum = 100000
        Me.spinRLabVSpace.Minimum = -100000
        Me.checkLegendVSpaceRefSym.Name = "checkLegendVSpaceRefSym"
        Me.label225.Name = "label225"
        Me.spinLegendMargBetweenRows.Name = "spinLegendMargBetweenRows"
        Me.spinLegendMargBetweenRows.Maximum = 100000
        Me.spinLegendMargBetweenRows.Minimum = -100000
        Me.label174.Name = "label174"
        Me.listBoxTrendLines.Name = "listBoxTrendLines"
        Me.listBoxLegendExtraSymbols.Name = "listBoxLegendExtraSymbols"
        Me.listBoxLegendExtraLines.Name = "listBoxLegendExtraLines"
        Me.listBoxGroupLegend.Name = "listBoxGroupLegend"
        Me.panelNC97.Name = "panelNC97"
        Me.label177.Name = "label177"
        Me.listBoxExtraLines.Name = "listBoxExtraLines"
        Me.listBoxExtraSymbols.Name = "listBoxExtraSymbols"
        Me.listBoxComment.Name = "listBoxComment"
        Me.panelNC72.Name = "panelNC72"
        Me.panelNC103.Name = "panelNC103"
        Me.textBoxLegendTitleGroup.Name = "textBoxLegendTitleGroup"
        Me.checkLegendTitleGroup.Name = "checkLegendTitleGroup"
        Me.btnLegendTitleLayoutGroup.Name = "btnLegendTitleLayoutGroup"
        Me.btnLegendTitleFontGroup.Name = "btnLegendTitleFontGroup"
        Me.panelNC114.Name = "panelNC114"
        Me.btnLegendTitleLayoutTrend.Name = "btnLegendTitleLayoutTrend"
        Me.btnLegendTitleFontTrend.Name = "btnLegendTitleFontTrend"
        Me.textBoxLegendTitleTrend.Name = "textBoxLegendTitleTrend"
        Me.checkLegendTitleTrend.Name = "checkLegendTitleTrend"
        Me.panelNC118.Name = "panelNC118"
        Me.btnLegendTitleLayoutValue.Name = "btnLegendTitleLayoutValue"
        Me.btnLegendTitleFontValue.Name = "btnLegendTitleFontValue"
        Me.textBoxLegendTitleValue.Name = "textBoxLegendTitleValue"
        Me.checkLegendTitleValue.Name = "checkLegendTitleValue"
        Me.panelNC130.Name = "panelNC130"
        Me.btnLegendTitleLayoutRefSym.Name = "btnLegendTitleLayoutRefSym"
        Me.btnLegendTitleFontRefSym.Name = "btnLegendTitleFontRefSym"
        Me.textBoxLegendTitleRefSym.Name = "textBoxLegendTitleRefSym"
        Me.checkLegendTitleRefSym.Name = "checkLegendTitleRefSym"
        Me.btnDataTicksBottom.Name = "btnDataTicksBottom"
        Me.btnDataTicksRight.Name = "btnDataTicksRight"
        Me.panelNC145.Name = "panelNC145"
        Me.panelNC146.Name = "panelNC146"
        Me.panelNC132.Name = "panelNC132"
        Me.panelNC138.Name = "panelNC138"
        Me.panelNC147.Name = "panelNC147"
        Me.panelNC150.Name = "panelNC150"
        Me.panelNC149.Name = "panelNC149"
        Me.panelNC148.Name = "panelNC148"
        Me.btnDataRefLinesBottom.Name = "btnDataRefLinesBottom"
        Me.btnDataRefLinesRight.Name = "btnDataRefLinesRight"
        Me.btnDataRefLinesTop.Name = "btnDataRefLinesTop"
        Me.btnDataRefLinesLeft.Name = "btnDataRefLinesLeft"
        Me.panelNC55.Name = "panelNC55"
        Me.btnDataBarsBottom.Name = "btnDataBarsBottom"
        Me.panelNC56.Name = "panelNC56"
        Me.btnDataBarsTop.Name = "btnDataBarsTop"
        Me.panelNC151.Name = "panelNC151"
        Me.btnDataBarsLeft.Name = "btnDataBarsLeft"
        Me.panelNC152.Name = "panelNC152"
        Me.btnDataBarsRight.Name = "btnDataBarsRight"
        Me.btnBoxPlotVert.Name = "btnBoxPlotVert"
        Me.btnBoxPlotHort.Name = "btnBoxPlotHort"
        Me.btnDotPlotHort.Name = "btnDotPlotHort"
        Me.btnDotPlotVert.Name = "btnDotPlotVert"
        Me.panel19.Name = "panel19"
        Me.headingBorderPlotY.Name = "headingBorderPlotY"
        Me.btnHistoHort.Name = "btnHistoHort"
        Me.checkHistoVert.Name = "checkHistoVert"
        Me.checkHistoHort.Name = "checkHistoHort"
        Me.btnHistoVert.Name = "btnHistoVert"
        Me.panelNC12.Name = "panelNC12"
        Me.panelNC6.Name = "panelNC6"
        Me.panelNC58.Name = "panelNC58"
        Me.panelNC57.Name = "panelNC57"
        Me.panelNC60.Name = "panelNC60"
        Me.panelNC59.Name = "panelNC59"
        Me.panelNC155.Name = "panelNC155"
        Me.btnDTraceHort.Name = "btnDTraceHort"
        Me.panelNC156.Name = "panelNC156"
        Me.btnDTraceVert.Name = "btnDTraceVert"
        Me.checkDTraceVert.Name = "checkDTraceVert"
        Me.checkDTraceHort.Name = "checkDTraceHort"
        Me.panel21.Name = "panel21"
        Me.headingBorderPlotX.Name = "headingBorderPlotX"
        Me.btnOrderDownVert.Name = "btnOrderDownVert"
        Me.btnOrderUpVert.Name = "btnOrderUpVert"
        Me.listBoxBorderOrderVert.Name = "listBoxBorderOrderVert"
        Me.label37.Name = "label37"
        '
        'PanelFormBack1
        '
        Me.PanelFormBack1.Controls.Add(Me.SplitContainer01)
        Me.PanelFormBack1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelFormBack1.Name = "PanelFormBack1"
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.Name = "SplitContainer1"
        Me.SplitContainer1.Size = New System.Drawing.Size(957, 790)
        Me.SplitContainer1.SplitterDistance = 400
        Me.SplitContainer2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer2.Name = "SplitContainer2"
        Me.SplitContainer2.Size = New System.Drawing.Size(957, 790)
        Me.SplitContainer2.SplitterDistance = 400
        Me.PanelBlueBorder1.Name = "PanelBlueBorder1"
        Me.TabButtonsPanel.Name = "TabButtonsPanel"
        Me.PanelBlueBorder2.Name = "PanelBlueBorder2"
        Me.PanelButtons.Name = "PanelButtons"
        Me.BtnCancel.Name = "BtnCancel"
        Me.BtnOk.Name = "BtnOk"
        Me.TabButton7.Name = "TabButton7"
        Me.TabButton10.Name = "TabButton10"
        Me.TabButton5.Name = "TabButton5"
        Me.TabButton4.Name = "TabButton4"
        Me.TabButton6.Name = "TabButton6"
        Me.TabButton8.Name = "TabButton8"
        Me.TabButton9.Name = "TabButton9"
        Me.TabButton3.Name = "TabButton3"
        Me.TabButton1.Name = "TabButton1"
        Me.TabButton2.Name = "TabButton2"
        Me.TabControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl1.Name = "TabControl1"
        '
        'TabPage_1
        '
        Me.TabPage_1.Controls.Add(Me.TabPanel1)
        Me.TabPage_1.Controls.Add(Me.TabPanel_1)
        Me.TabPage_1.Name = "TabPage_1"
        Me.TabPage_1.Size = New System.Drawing.Size(600, 450)
        Me.TabPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabPanel1.Name = "TabPanel1"
        '
        'TabPage_2
        '
        Me.TabPage_2.Controls.Add(Me.TabPanel2)
        Me.TabPage_2.Controls.Add(Me.TabPanel_2)
        Me.TabPage_2.Name = "TabPage_2"
        Me.TabPage_2.Size = New System.Drawing.Size(600, 450)
        Me.TabPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabPanel2.Name = "TabPanel2"
        '
        'TabPage_4
        '
        Me.TabPage_4.Name = "TabPage_4"
        Me.TabPage_4.Size = New System.Drawing.Size(600, 450)
        Me.TabPanel4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabPanel4.Name = "TabPanel4"
        '
        'TabPage_6
        '
        Me.TabPage_6.Controls.Add(Me.TabPanel6)
        Me.TabPage_6.Controls.Add(Me.TabPanel_6)
        Me.TabPage_6.Name = "TabPage_6"
        Me.TabPage_6.Size = New System.Drawing.Size(600, 450)
        Me.TabPanel6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabPanel6.Name = "TabPanel6"
        '
        'TabPage_7
        '
        Me.TabPage_7.Controls.Add(Me.TabPanel7)
        Me.TabPage_7.Controls.Add(Me.TabPanel_7)
        Me.TabPage_7.Name = "TabPage_7"
        Me.TabPage_7.Size = New System.Drawing.Size(600, 450)
        Me.TabPanel7.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabPanel7.Name = "TabPanel7"
        '
        'TabPage_8
        '
        Me.TabPage_8.Name = "TabPage_8"
        Me.TabPage_8.Size = New System.Drawing.Size(600, 450)
        Me.TabPanel8.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabPanel8.Name = "TabPanel8"
        '
        'TabPage_9
        '
        Me.TabPage_9.Name = "TabPage_9"
        Me.TabPage_9.Size = New System.Drawing.Size(600, 450)
        Me.TabPanel9.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabPanel9.Name = "TabPanel9"
        '
        'TabPage_10
        '
        Me.TabPage_10.Controls.Add(Me.TabPanel10)
        Me.TabPage_10.Controls.Add(Me.TabPanel_10)
        Me.TabPage_10.Name = "TabPage_10"
        Me.TabPage_10.Size = New System.Drawing.Size(600, 450)
        Me.TabPanel10.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabPanel10.Name = "TabPanel10"
        '
        'TabPage_11
        '
        Me.TabPage_11.Controls.Add(Me.TabPanel11)
        Me.TabPage_11.Controls.Add(Me.TabPanel_11)
        Me.TabPage_11.Name = "TabPage_11"
        Me.TabPage_11.Size = New System.Drawing.Size(600, 450)
        Me.TabPanel11.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabPanel11.Name = "TabPanel11"
        Me.Panel4.Name = "Panel4"
        Me.Panel15.Name = "Panel15"
        Me.PanelSunflowers.Name = "PanelSunflowers"
        Me.Label190.Name = "Label190"
        Me.Label196.Name = "Label196"
        Me.Label197.Name = "Label197"
        Me.Label199.Name = "Label199"
        Me.CheckSunflowers.Name = "CheckSunflowers"
        Me.CheckLinRegYXLine.Name = "CheckLinRegYXLine"
        Me.CheckConnect.Name = "CheckConnect"
        Me.CheckSpline.Name = "CheckSpline"
        Me.CheckMedSmooth.Name = "CheckMedSmooth"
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
        Me.TabPanel_1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabPanel_1.Name = "TabPanel_1"
        Me.TabPanel_2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabPanel_2.Name = "TabPanel_2"
        Me.TabPanel_4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabPanel_4.Name = "TabPanel_4"
        Me.TabPanel_6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabPanel_6.Name = "TabPanel_6"
        Me.TabPanel_7.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabPanel_7.Name = "TabPanel_7"
        Me.TabPanel_8.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabPanel_8.Name = "TabPanel_8"
        Me.TabPanel_9.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabPanel_9.Name = "TabPanel_9"
        Me.TabPanel_10.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabPanel_10.Name = "TabPanel_10"
        Me.TabPanel_11.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabPanel_11.Name = "TabPanel_11"
        Me.Panel_Sunflowers.Name = "Panel_Sunflowers"
        Me.Check_Sunflowers.Name = "Check_Sunflowers"
        Me.Check_LinRegYXLine.Name = "Check_LinRegYXLine"
        Me.Check_Connect.Name = "Check_Connect"
        Me.Check_Spline.Name = "Check_Spline"
        Me.Check_MedSmooth.Name = "Check_MedSmooth"
        Me.Check_LOESS.Name = "Check_LOESS"
        Me.Check_Poly.Name = "Check_Poly"
        Me.Check_CLLine.Name = "Check_CLLine"
        Me.Check_PLLine.Name = "Check_PLLine"
        Me.Check_Resids.Name = "Check_Resids"
        Me.PanelBlueTop1.Name = "PanelBlueTop1"
        Me.HeadingLine3.Name = "HeadingLine3"
        Me.HeadingUnderline27.Name = "HeadingUnderline27"
        Me.HeadingUnderline28.Name = "HeadingUnderline28"
        Me.ComboBoxNC4.Name = "ComboBoxNC4"
        Me.ComboBoxNC5.Name = "ComboBoxNC5"
        Me.Panel33.Name = "Panel33"
        Me.CheckBox2.Name = "CheckBox2"
        Me.CheckBox3.Name = "CheckBox3"
        Me.ComboBoxNC6.Name = "ComboBoxNC6"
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
        Me.Check_BoxPlotHort.Name = "Check_BoxPlotHort"
        Me.Check_BoxPlotVert.Name = "Check_BoxPlotVert"
        Me.Check_MajorGridX.Name = "Check_MajorGridX"
        Me.Check_MinorGridX.Name = "Check_MinorGridX"
        Me.Check_Line1Hort.Name = "Check_Line1Hort"
        Me.Check_Line2Vert.Name = "Check_Line2Vert"
        Me.Check_MajorGridY.Name = "Check_MajorGridY"
        Me.Check_Line1Vert.Name = "Check_Line1Vert"
        Me.Check_MinorGridY.Name = "Check_MinorGridY"
        Me.Check_Line2Hort.Name = "Check_Line2Hort"
        Me.Check_DataBarsLeft.Name = "Check_DataBarsLeft"
        Me.Check_DataBarsRight.Name = "Check_DataBarsRight"
        Me.Check_DataBarsTop.Name = "Check_DataBarsTop"
        Me.Check_DataBarsBottom.Name = "Check_DataBarsBottom"
        Me.Check_DataTicksLeft.Name = "Check_DataTicksLeft"
        Me.Check_DataLinesLeft.Name = "Check_DataLinesLeft"
        Me.Check_DataLinesTop.Name = "Check_DataLinesTop"
        Me.Check_DotPlotHort.Name = "Check_DotPlotHort"
        Me.Check_DotPlotVert.Name = "Check_DotPlotVert"
        Me.Check_HMean.Name = "Check_HMean"
        Me.Check_VMean.Name = "Check_VMean"
        Me.Check_DataLinesRight.Name = "Check_DataLinesRight"
        Me.Check_DataLinesBottom.Name = "Check_DataLinesBottom"
        Me.Btn_LeftAxisLabelFont.Name = "Btn_LeftAxisLabelFont"
        Me.Combo_LeftLabel.Name = "Combo_LeftLabel"
        Me.Btn_TopAxisLabelFont.Name = "Btn_TopAxisLabelFont"
        Me.Combo_TopLabel.Name = "Combo_TopLabel"
        Me.Check_BottomLabel.Name = "Check_BottomLabel"
        Me.Check_RightLabel.Name = "Check_RightLabel"
        Me.Check_LeftLabel.Name = "Check_LeftLabel"
        Me.Check_RightLine.Name = "Check_RightLine"
        Me.Check_LeftLine.Name = "Check_LeftLine"
        Me.Btn_TopMinorTick.Name = "Btn_TopMinorTick"
        Me.Btn_TopMajorTick.Name = "Btn_TopMajorTick"
        Me.Btn_LeftMajorTick.Name = "Btn_LeftMajorTick"
        Me.Btn_LeftMinorTick.Name = "Btn_LeftMinorTick"
        Me.Btn_LeftRefLabFont.Name = "Btn_LeftRefLabFont"
        Me.Btn_BottomRefLabFont.Name = "Btn_BottomRefLabFont"
        Me.Btn_DataTicksTop.Name = "Btn_DataTicksTop"
        Me.Check_DataTicksTop.Name = "Check_DataTicksTop"
        Me.Btn_DataTicksLeft.Name = "Btn_DataTicksLeft"
        Me.Check_DataTicksRight.Name = "Check_DataTicksRight"
        Me.Check_DataTicksBottom.Name = "Check_DataTicksBottom"
        Me.TabButton_11.Name = "TabButton_11"
        Me.TabPanel_5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabPanel_5.Name = "TabPanel_5"
        Me.TabPanel_3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabPanel_3.Name = "TabPanel_3"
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
        Me.Check_MinorTicksBottom.Name = "Check_MinorTicksBottom"
        Me.Check_MinorTicksTop.Name = "Check_MinorTicksTop"
        Me.Check_TopLabel.Name = "Check_TopLabel"
        Me.Btn_LeftAxisLine.Name = "Btn_LeftAxisLine"
        Me.Btn_BottomAxisLine.Name = "Btn_BottomAxisLine"
        Me.Btn_Line2Vert.Name = "Btn_Line2Vert"
        Me.Btn_Line1Vert.Name = "Btn_Line1Vert"
        Me.Btn_GridMinorV.Name = "Btn_GridMinorV"
        Me.Btn_GridMajorV.Name = "Btn_GridMajorV"
        Me.Btn_Line2Hort.Name = "Btn_Line2Hort"
        Me.Btn_Line1Hort.Name = "Btn_Line1Hort"
        Me.Btn_GridMinorH.Name = "Btn_GridMinorH"
        Me.Btn_GridMajorH.Name = "Btn_GridMajorH"
        Me.Btn_LinRegYXLineFmt.Name = "Btn_LinRegYXLineFmt"
        Me.Btn_HMean.Name = "Btn_HMean"
        Me.Btn_VMean.Name = "Btn_VMean"
        Me.Btn_Connect.Name = "Btn_Connect"
        Me.Btn_Spline.Name = "Btn_Spline"
        Me.Btn_MedSmooth.Name = "Btn_MedSmooth"
        Me.Btn_LOESS.Name = "Btn_LOESS"
        Me.Btn_PolyLine.Name = "Btn_PolyLine"
        Me.Btn_CLLineFmt.Name = "Btn_CLLineFmt"
        Me.Btn_PLLineFmt.Name = "Btn_PLLineFmt"
        Me.Btn_ResidsFmt.Name = "Btn_ResidsFmt"
        Me.Heading_LinReg.Name = "Heading_LinReg"
        Me.Btn_TopLabelShift.Name = "Btn_TopLabelShift"
        Me.Btn_LeftLabelShift.Name = "Btn_LeftLabelShift"
        Me.Btn_TitleBottom2Shift.Name = "Btn_TitleBottom2Shift"
        Me.Btn_TitleTop1Shift.Name = "Btn_TitleTop1Shift"
        Me.Btn_TitleBottom1Shift.Name = "Btn_TitleBottom1Shift"
        Me.Btn_TitleTop2Shift.Name = "Btn_TitleTop2Shift"
        Me.Btn_LeftRefLabShift.Name = "Btn_LeftRefLabShift"
        Me.Btn_BottomRefLabShift.Name = "Btn_BottomRefLabShift"
        Me.Btn_LegendShift.Name = "Btn_LegendShift"
        Me.Btn_BottomLabelShift.Name = "Btn_BottomLabelShift"
        Me.Combo_BottomLabel.Name = "Combo_BottomLabel"
        Me.Btn_BottomAxisLabelFont.Name = "Btn_BottomAxisLabelFont"
        Me.Btn_RightLabelShift.Name = "Btn_RightLabelShift"
        Me.Combo_RightLabel.Name = "Combo_RightLabel"
        Me.Btn_RightAxisLabelFont.Name = "Btn_RightAxisLabelFont"
        Me.Btn_RightAxisLine.Name = "Btn_RightAxisLine"
        Me.Btn_TopAxisLine.Name = "Btn_TopAxisLine"
        Me.Btn_RightRefLabShift.Name = "Btn_RightRefLabShift"
        Me.Btn_RightRefLabFont.Name = "Btn_RightRefLabFont"
        Me.Btn_TopRefLabShift.Name = "Btn_TopRefLabShift"
        Me.Btn_TopRefLabFont.Name = "Btn_TopRefLabFont"
        Me.Btn_RightMinorTick.Name = "Btn_RightMinorTick"
        Me.Btn_RightMajorTick.Name = "Btn_RightMajorTick"
        Me.Btn_BottomMinorTick.Name = "Btn_BottomMinorTick"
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
        Me.TabPanel_12.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabPanel_12.Name = "TabPanel_12"
        Me.PanelNC10.Name = "PanelNC10"
        Me.HeadingUnderline12.Name = "HeadingUnderline12"
        Me.LabelNC6.Name = "LabelNC6"
        Me.PanelNC37.Name = "PanelNC37"
        Me.PanelNC32.Name = "PanelNC32"
        Me.PanelNC31.Name = "PanelNC31"
        Me.PanelNC28.Name = "PanelNC28"
        Me.PanelNC15.Name = "PanelNC15"
        Me.PanelNC8.Name = "PanelNC8"
        Me.PanelNC39.Name = "PanelNC39"
        Me.PanelNC38.Name = "PanelNC38"
        Me.PanelNC36.Name = "PanelNC36"
        Me.PanelNC26.Name = "PanelNC26"
        Me.PanelNC25.Name = "PanelNC25"
        Me.PanelNC14.Name = "PanelNC14"
        Me.PanelNC44.Name = "PanelNC44"
        Me.PanelNC42.Name = "PanelNC42"
        Me.PanelNC47.Name = "PanelNC47"
        Me.PanelNC46.Name = "PanelNC46"
        Me.PanelNC52.Name = "PanelNC52"
        Me.PanelNC51.Name = "PanelNC51"
        Me.PanelNC50.Name = "PanelNC50"
        Me.PanelNC49.Name = "PanelNC49"
        Me.PanelNC54.Name = "PanelNC54"
        Me.PanelNC53.Name = "PanelNC53"
        Me.PanelNC61.Name = "PanelNC61"
        Me.PanelNC62.Name = "PanelNC62"
        Me.PanelNC65.Name = "PanelNC65"
        Me.PanelNC64.Name = "PanelNC64"
        Me.PanelNC63.Name = "PanelNC63"
        Me.TabButton_15.Name = "TabButton_15"
        Me.TabButton_14.Name = "TabButton_14"
        Me.TabButton_13.Name = "TabButton_13"
        '
        'TabPage_13
        '
        Me.TabPage_13.Controls.Add(Me.TabPanel_13)
        Me.TabPage_13.Controls.Add(Me.tabPanel13)
        Me.TabPage_13.Name = "TabPage_13"
        Me.TabPage_13.Size = New System.Drawing.Size(600, 450)
        '
        'TabPage_14
        '
        Me.TabPage_14.Controls.Add(Me.TabPanel_14)
        Me.TabPage_14.Controls.Add(Me.tabPanel14)
        Me.TabPage_14.Name = "TabPage_14"
        Me.TabPage_14.Size = New System.Drawing.Size(600, 450)
        '
        'TabPage_15
        '
        Me.TabPage_15.Controls.Add(Me.TabPanel_15)
        Me.TabPage_15.Controls.Add(Me.tabPanel15)
        Me.TabPage_15.Name = "TabPage_15"
        Me.TabPage_15.Size = New System.Drawing.Size(600, 450)
        Me.TabPanel_13.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabPanel_13.Name = "TabPanel_13"
        Me.TabPanel_14.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabPanel_14.Name = "TabPanel_14"
        Me.TabPanel_15.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabPanel_15.Name = "TabPanel_15"
        Me.PanelNC2.Name = "PanelNC2"
        Me.HeadingUnderline5.Name = "HeadingUnderline5"
        Me.PanelNC3.Name = "PanelNC3"
        Me.HeadingUnderline15.Name = "HeadingUnderline15"
        Me.PanelNC23.Name = "PanelNC23"
        Me.HeadingUnderline19.Name = "HeadingUnderline19"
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
        Me.TabButton_16.Name = "TabButton_16"
        '
        'TabPage_16
        '
        Me.TabPage_16.Name = "TabPage_16"
        Me.TabPage_16.Size = New System.Drawing.Size(600, 450)
        Me.TabPanel_16.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabPanel_16.Name = "TabPanel_16"
        Me.LabelNC10.Name = "LabelNC10"
        Me.PanelNC106.Name = "PanelNC106"
        Me.HeadingUnderline46.Name = "HeadingUnderline46"
        Me.LabelNC11.Name = "LabelNC11"
        Me.LabelNC16.Name = "LabelNC16"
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
        Me.Label167.Name = "Label167"
        Me.Spin_ExNumGroups.Name = "Spin_ExNumGroups"
        Me.Spin_ExNumGroups.Maximum = 100000
        Me.Spin_ExNumGroups.Minimum = -100000
        Me.HeadingUnderline50.Name = "HeadingUnderline50"
        Me.Label169.Name = "Label169"
        Me.Panel8.Name = "Panel8"
        Me.HeadingUnderline51.Name = "HeadingUnderline51"
        Me.TabControlNC1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControlNC1.Name = "TabControlNC1"
        '
        'TabPage4
        '
        Me.TabPage4.Controls.Add(Me.TabPanel4)
        Me.TabPage4.Controls.Add(Me.TabPanel_4)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Size = New System.Drawing.Size(600, 450)
        '
        'TabPage8
        '
        Me.TabPage8.Controls.Add(Me.TabPanel8)
        Me.TabPage8.Controls.Add(Me.TabPanel_8)
        Me.TabPage8.Name = "TabPage8"
        Me.TabPage8.Size = New System.Drawing.Size(600, 450)
        Me.PanelNC1.Name = "PanelNC1"
        Me.PanelNC111.Name = "PanelNC111"
        '
        'TabPage9
        '
        Me.TabPage9.Controls.Add(Me.TabPanel9)
        Me.TabPage9.Controls.Add(Me.TabPanel_9)
        Me.TabPage9.Name = "TabPage9"
        Me.TabPage9.Size = New System.Drawing.Size(600, 450)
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
        Me.Spin_GLabelSymbolSizeI.Maximum = 100000
        Me.Spin_GLabelSymbolSizeI.Minimum = -100000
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
        Me.TabPage16.Controls.Add(Me.TabPanel_16)
        Me.TabPage16.Name = "TabPage16"
        Me.TabPage16.Size = New System.Drawing.Size(600, 450)
        Me.HeadingUnderline38.Name = "HeadingUnderline38"
        Me.Btn_GLabelShift.Name = "Btn_GLabelShift"
        Me.Check_GLabelCustomLabel.Name = "Check_GLabelCustomLabel"
        Me.Check_GLabelCustomFont.Name = "Check_GLabelCustomFont"
        Me.Check_GLabelCustomLayout.Name = "Check_GLabelCustomLayout"
        Me.Spin_GLabelSymbolSize.Name = "Spin_GLabelSymbolSize"
        Me.Spin_GLabelSymbolSize.Maximum = 100000
        Me.Spin_GLabelSymbolSize.Minimum = -100000
        Me.DropDown_GLabelColorSource.Name = "DropDown_GLabelColorSource"
        Me.Check_TLabelCustomLayout.Name = "Check_TLabelCustomLayout"
        Me.Check_TLabelCustomFont.Name = "Check_TLabelCustomFont"
        Me.DropDown_TLabelWidthSource.Name = "DropDown_TLabelWidthSource"
        Me.DropDown_TLabelColorSource.Name = "DropDown_TLabelColorSource"
        Me.Btn_TLabelShift.Name = "Btn_TLabelShift"
        Me.Btn_TLabelFont.Name = "Btn_TLabelFont"
        Me.Spin_TLabelWidthI.Name = "Spin_TLabelWidthI"
        Me.Spin_TLabelWidthI.Maximum = 100000
        Me.Spin_TLabelWidthI.Minimum = -100000
        Me.Btn_TLabelShiftI.Name = "Btn_TLabelShiftI"
        Me.Btn_TLabelFontI.Name = "Btn_TLabelFontI"
        Me.Spin_TLabelLengthI.Name = "Spin_TLabelLengthI"
        Me.Spin_TLabelLengthI.Maximum = 100000
        Me.Spin_TLabelLengthI.Minimum = -100000
        Me.Check_TLabelCustomLength.Name = "Check_TLabelCustomLength"
        Me.Check_TLabelCustomWidth.Name = "Check_TLabelCustomWidth"
        Me.Spin_TLabelLength.Name = "Spin_TLabelLength"
        Me.Spin_TLabelLength.Maximum = 100000
        Me.Spin_TLabelLength.Minimum = -100000
        Me.Spin_TLabelWidth.Name = "Spin_TLabelWidth"
        Me.Spin_TLabelWidth.Maximum = 100000
        Me.Spin_TLabelWidth.Minimum = -100000
        Me.Combo_TrendLineLabel.Name = "Combo_TrendLineLabel"
        Me.DropDown_VLabelColorSource.Name = "DropDown_VLabelColorSource"
        Me.Btn_VLabelShift.Name = "Btn_VLabelShift"
        Me.Btn_VLabelFont.Name = "Btn_VLabelFont"
        Me.DropDown_SLabelColorSource.Name = "DropDown_SLabelColorSource"
        Me.Btn_SLabelShift.Name = "Btn_SLabelShift"
        Me.Btn_SLabelFont.Name = "Btn_SLabelFont"
        Me.Spin_VLabelLengthI.Name = "Spin_VLabelLengthI"
        Me.Spin_VLabelLengthI.Maximum = 100000
        Me.Spin_VLabelLengthI.Minimum = -100000
        Me.Spin_VLabelWidthI.Name = "Spin_VLabelWidthI"
        Me.Spin_VLabelWidthI.Maximum = 100000
        Me.Spin_VLabelWidthI.Minimum = -100000
        Me.Btn_VLabelShiftI.Name = "Btn_VLabelShiftI"
        Me.Btn_VLabelFontI.Name = "Btn_VLabelFontI"
        Me.Check_VLabCustomLength.Name = "Check_VLabCustomLength"
        Me.Check_VLabCustomWidth.Name = "Check_VLabCustomWidth"
        Me.Check_VLabCustomLayout.Name = "Check_VLabCustomLayout"
        Me.Check_VLabCustomFont.Name = "Check_VLabCustomFont"
        Me.Spin_VLabelWidth.Name = "Spin_VLabelWidth"
        Me.Spin_VLabelWidth.Maximum = 100000
        Me.Spin_VLabelWidth.Minimum = -100000
        Me.Spin_VLabelLength.Name = "Spin_VLabelLength"
        Me.Spin_VLabelLength.Maximum = 100000
        Me.Spin_VLabelLength.Minimum = -100000
        Me.DropDown_VLabelWidthSource.Name = "DropDown_VLabelWidthSource"
        Me.Btn_SLabelShiftI.Name = "Btn_SLabelShiftI"
        Me.Btn_SLabelFontI.Name = "Btn_SLabelFontI"
        Me.Check_SLabCustomLayout.Name = "Check_SLabCustomLayout"
        Me.Check_SLabCustomFont.Name = "Check_SLabCustomFont"
        Me.TextBox_ValueLineLabel.Name = "TextBox_ValueLineLabel"
        Me.TextBox_RefSymbolLabel.Name = "TextBox_RefSymbolLabel"
        Me.Check_ShowByGroups.Name = "Check_ShowByGroups"
        Me.Radio_25.Name = "Radio_25"
        Me.Radio_24.Name = "Radio_24"
        Me.Radio_23.Name = "Radio_23"
        Me.Radio_22.Name = "Radio_22"
        Me.Check_LegendSymbolDisplay.Name = "Check_LegendSymbolDisplay"
        Me.Spin_LegendSpacingAfter.Name = "Spin_LegendSpacingAfter"
        Me.Spin_LegendSpacingAfter.Maximum = 100000
        Me.Spin_LegendSpacingAfter.Minimum = -100000
        Me.Label216.Name = "Label216"
        Me.Spin_LegendSpacingBefore.Name = "Spin_LegendSpacingBefore"
        Me.Spin_LegendSpacingBefore.Maximum = 100000
        Me.Spin_LegendSpacingBefore.Minimum = -100000
        Me.Label217.Name = "Label217"
        Me.PanelNC134.Name = "PanelNC134"
        Me.HeadingUnderline65.Name = "HeadingUnderline65"
        Me.PanelNC133.Name = "PanelNC133"
        Me.HeadingUnderline64.Name = "HeadingUnderline64"
        Me.Label218.Name = "Label218"
        Me.Spin_LegendMarginRight.Name = "Spin_LegendMarginRight"
        Me.Spin_LegendMarginRight.Maximum = 100000
        Me.Spin_LegendMarginRight.Minimum = -100000
        Me.Label219.Name = "Label219"
        Me.Label220.Name = "Label220"
        Me.Spin_LegendMarginTop.Name = "Spin_LegendMarginTop"
        Me.Spin_LegendMarginTop.Maximum = 100000
        Me.Spin_LegendMarginTop.Minimum = -100000
        Me.PanelNC136.Name = "PanelNC136"
        Me.HeadingUnderline67.Name = "HeadingUnderline67"
        Me.Spin_LegendMarginBottom.Name = "Spin_LegendMarginBottom"
        Me.Spin_LegendMarginBottom.Maximum = 100000
        Me.Spin_LegendMarginBottom.Minimum = -100000
        Me.Label229.Name = "Label229"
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
        Me.LabelNC64.Name = "LabelNC64"
        Me.DropDown_LegendUseSizeGrp.Name = "DropDown_LegendUseSizeGrp"
        Me.LabelNC41.Name = "LabelNC41"
        Me.DropDown_LegendDispSymGrp.Name = "DropDown_LegendDispSymGrp"
        Me.LabelNC65.Name = "LabelNC65"
        Me.Check_GLabelCustomSize.Name = "Check_GLabelCustomSize"
        Me.PanelNC137.Name = "PanelNC137"
        Me.Check_LegendNewColValue.Name = "Check_LegendNewColValue"
        Me.Check_LegendNewColRefSym.Name = "Check_LegendNewColRefSym"
        Me.Check_LegendShowGroups.Name = "Check_LegendShowGroups"
        Me.PanelNC135.Name = "PanelNC135"
        Me.PanelNC140.Name = "PanelNC140"
        Me.Spin_SLabelSymbolSizeI.Name = "Spin_SLabelSymbolSizeI"
        Me.Spin_SLabelSymbolSizeI.Maximum = 100000
        Me.Spin_SLabelSymbolSizeI.Minimum = -100000
        Me.Label222.Name = "Label222"
        Me.Check_SLabelCustomSize.Name = "Check_SLabelCustomSize"
        Me.DropDown_LegendDispSymRefSym.Name = "DropDown_LegendDispSymRefSym"
        Me.LabelNC66.Name = "LabelNC66"
        Me.DropDown_LegendUseSizeRefSym.Name = "DropDown_LegendUseSizeRefSym"
        Me.LabelNC67.Name = "LabelNC67"
        Me.Label215.Name = "Label215"
        Me.Label221.Name = "Label221"
        Me.Spin_SLabelSymbolSize.Name = "Spin_SLabelSymbolSize"
        Me.Spin_SLabelSymbolSize.Maximum = 100000
        Me.Spin_SLabelSymbolSize.Minimum = -100000
        Me.Label203.Name = "Label203"
        Me.Spin_LegendMargSymText.Name = "Spin_LegendMargSymText"
        Me.Spin_LegendMargSymText.Maximum = 100000
        Me.Spin_LegendMargSymText.Minimum = -100000
        Me.DropDown_TLabelShowSymbols.Name = "DropDown_TLabelShowSymbols"
        Me.Label204.Name = "Label204"
        Me.PanelNC100.Name = "PanelNC100"
        Me.DropDown_LegendLabelOrder.Name = "DropDown_LegendLabelOrder"
        Me.TextBox_LegendSeparator.Name = "TextBox_LegendSeparator"
        Me.Label223.Name = "Label223"
        Me.DropDown_NumLegendColumns.Name = "DropDown_NumLegendColumns"
        Me.Label230.Name = "Label230"
        Me.DropDown_LegendEntryOrder.Name = "DropDown_LegendEntryOrder"
        Me.Check_LegendNewColGroup.Name = "Check_LegendNewColGroup"
        Me.Check_LegendShowTitle2.Name = "Check_LegendShowTitle2"
        Me.Btn_Legend2Shift.Name = "Btn_Legend2Shift"
        Me.Combo_Legend2.Name = "Combo_Legend2"
        Me.Btn_Legend2Font.Name = "Btn_Legend2Font"
        Me.Check_LegendShowTitle.Name = "Check_LegendShowTitle"
        Me.Check_LegendNewColTrend.Name = "Check_LegendNewColTrend"
        Me.Spin_GLabVSpace.Name = "Spin_GLabVSpace"
        Me.Spin_GLabVSpace.Maximum = 100000
        Me.Spin_GLabVSpace.Minimum = -100000
        Me.Check_LegendVSpaceGroup.Name = "Check_LegendVSpaceGroup"
        Me.Spin_TLabVSpace.Name = "Spin_TLabVSpace"
        Me.Spin_TLabVSpace.Maximum = 100000
        Me.Spin_TLabVSpace.Minimum = -100000
        Me.Check_LegendVSpaceTrend.Name = "Check_LegendVSpaceTrend"
        Me.Spin_VLabVSpace.Name = "Spin_VLabVSpace"
        Me.Spin_VLabVSpace.Maximum = 100000
        Me.Spin_VLabVSpace.Minimum = -100000
        Me.Check_LegendVSpaceValue.Name = "Check_LegendVSpaceValue"
        Me.Spin_RLabVSpace.Name = "Spin_RLabVSpace"
        Me.Spin_RLabVSpace.Maximum = 100000
        Me.Spin_RLabVSpace.Minimum = -100000
        Me.Check_LegendVSpaceRefSym.Name = "Check_LegendVSpaceRefSym"
        Me.Spin_LegendMargBetweenRows.Name = "Spin_LegendMargBetweenRows"
        Me.Spin_LegendMargBetweenRows.Maximum = 100000
        Me.Spin_LegendMargBetweenRows.Minimum = -100000
        Me.ListBox_TrendLines.Name = "ListBox_TrendLines"
        Me.ListBox_LegendExtraSymbols.Name = "ListBox_LegendExtraSymbols"
        Me.ListBox_LegendExtraLines.Name = "ListBox_LegendExtraLines"
        Me.ListBox_GroupLegend.Name = "ListBox_GroupLegend"
        Me.ListBox_ExtraLines.Name = "ListBox_ExtraLines"
        Me.ListBox_ExtraSymbols.Name = "ListBox_ExtraSymbols"
        Me.ListBox_Comment.Name = "ListBox_Comment"
        Me.TextBox_LegendTitleGroup.Name = "TextBox_LegendTitleGroup"
        Me.Check_LegendTitleGroup.Name = "Check_LegendTitleGroup"
        Me.Btn_LegendTitleLayoutGroup.Name = "Btn_LegendTitleLayoutGroup"
        Me.Btn_LegendTitleFontGroup.Name = "Btn_LegendTitleFontGroup"
        Me.Btn_LegendTitleLayoutTrend.Name = "Btn_LegendTitleLayoutTrend"
        Me.Btn_LegendTitleFontTrend.Name = "Btn_LegendTitleFontTrend"
        Me.TextBox_LegendTitleTrend.Name = "TextBox_LegendTitleTrend"
        Me.Check_LegendTitleTrend.Name = "Check_LegendTitleTrend"
        Me.Btn_LegendTitleLayoutValue.Name = "Btn_LegendTitleLayoutValue"
        Me.Btn_LegendTitleFontValue.Name = "Btn_LegendTitleFontValue"
        Me.TextBox_LegendTitleValue.Name = "TextBox_LegendTitleValue"
        Me.Check_LegendTitleValue.Name = "Check_LegendTitleValue"
        Me.Btn_LegendTitleLayoutRefSym.Name = "Btn_LegendTitleLayoutRefSym"
        Me.Btn_LegendTitleFontRefSym.Name = "Btn_LegendTitleFontRefSym"
        Me.TextBox_LegendTitleRefSym.Name = "TextBox_LegendTitleRefSym"
        Me.Check_LegendTitleRefSym.Name = "Check_LegendTitleRefSym"
        Me.Btn_DataTicksBottom.Name = "Btn_DataTicksBottom"
        Me.Btn_DataTicksRight.Name = "Btn_DataTicksRight"
        Me.Btn_DataRefLinesBottom.Name = "Btn_DataRefLinesBottom"
        Me.Btn_DataRefLinesRight.Name = "Btn_DataRefLinesRight"
        Me.Btn_DataRefLinesTop.Name = "Btn_DataRefLinesTop"
        Me.Btn_DataRefLinesLeft.Name = "Btn_DataRefLinesLeft"
        Me.Btn_DataBarsBottom.Name = "Btn_DataBarsBottom"
        Me.Btn_DataBarsTop.Name = "Btn_DataBarsTop"
        Me.Btn_DataBarsLeft.Name = "Btn_DataBarsLeft"
        Me.Btn_DataBarsRight.Name = "Btn_DataBarsRight"
        Me.Btn_BoxPlotVert.Name = "Btn_BoxPlotVert"
        Me.Btn_BoxPlotHort.Name = "Btn_BoxPlotHort"
        Me.Btn_DotPlotHort.Name = "Btn_DotPlotHort"
        Me.Btn_DotPlotVert.Name = "Btn_DotPlotVert"
        Me.Heading_BorderPlotY.Name = "Heading_BorderPlotY"
        Me.Btn_HistoHort.Name = "Btn_HistoHort"
        Me.Check_HistoVert.Name = "Check_HistoVert"
        Me.Check_HistoHort.Name = "Check_HistoHort"
        Me.Btn_HistoVert.Name = "Btn_HistoVert"
        Me.Btn_DTraceHort.Name = "Btn_DTraceHort"
        Me.Btn_DTraceVert.Name = "Btn_DTraceVert"
        Me.Check_DTraceVert.Name = "Check_DTraceVert"
        Me.Check_DTraceHort.Name = "Check_DTraceHort"
        Me.Heading_BorderPlotX.Name = "Heading_BorderPlotX"
        Me.Btn_OrderDownVert.Name = "Btn_OrderDownVert"
        Me.Btn_OrderUpVert.Name = "Btn_OrderUpVert"
        Me.ListBox_BorderOrderVert.Name = "ListBox_BorderOrderVert"
        Me.LabelNC37.Name = "LabelNC37"
        Me.LabelNC39.Name = "LabelNC39"
        Me.Btn_OrderDownHort.Name = "Btn_OrderDownHort"
        Me.Btn_OrderUpHort.Name = "Btn_OrderUpHort"
        Me.ListBox_BorderOrderHort.Name = "ListBox_BorderOrderHort"
        Me.Btn_PetalLine.Name = "Btn_PetalLine"
        Me.Spin_SunXBins.Name = "Spin_SunXBins"
        Me.Spin_SunXBins.Maximum = 100000
        Me.Spin_SunXBins.Minimum = -100000
        Me.Spin_SunYBins.Name = "Spin_SunYBins"
        Me.Spin_SunYBins.Maximum = 100000
        Me.Spin_SunYBins.Minimum = -100000
        Me.Spin_SunMaxPetals.Name = "Spin_SunMaxPetals"
        Me.Spin_SunMaxPetals.Maximum = 100000
        Me.Spin_SunMaxPetals.Minimum = -100000
        Me.Spin_SunZBins.Name = "Spin_SunZBins"
        Me.Spin_SunZBins.Maximum = 100000
        Me.Spin_SunZBins.Minimum = -100000
        Me.Check_ShowSymbols.Name = "Check_ShowSymbols"
        Me.Btn_NumberMajorTicksX.Name = "Btn_NumberMajorTicksX"
        Me.Btn_NumberMajorTicksY.Name = "Btn_NumberMajorTicksY"
        Me.Btn_ExtendYAxis.Name = "Btn_ExtendYAxis"
        Me.Btn_ExtendXAxis.Name = "Btn_ExtendXAxis"
        Me.Btn_NumberMinorTicksX.Name = "Btn_NumberMinorTicksX"
        Me.DropDown_ScaleX.Name = "DropDown_ScaleX"
        Me.DropDown_LogBaseX.Name = "DropDown_LogBaseX"
        Me.DropDown_LogFormatX.Name = "DropDown_LogFormatX"
        Me.DropDown_ScaleY.Name = "DropDown_ScaleY"
        Me.DropDown_LogBaseY.Name = "DropDown_LogBaseY"
        Me.DropDown_LogFormatY.Name = "DropDown_LogFormatY"
        Me.Btn_NumberMinorTicksY.Name = "Btn_NumberMinorTicksY"
        Me.Btn_LegendOrderDown.Name = "Btn_LegendOrderDown"
        Me.Btn_LegendOrderUp.Name = "Btn_LegendOrderUp"
        Me.Btn_LegendEntryOrderDown.Name = "Btn_LegendEntryOrderDown"
        Me.Btn_LegendEntryOrderUp.Name = "Btn_LegendEntryOrderUp"
        Me.ListBox_LegendEntryOrder.Name = "ListBox_LegendEntryOrder"
        Me.Btn_DeleteLine.Name = "Btn_DeleteLine"
        Me.Btn_DeleteSymbol.Name = "Btn_DeleteSymbol"
        Me.Btn_DeleteComment.Name = "Btn_DeleteComment"
        Me.Btn_PaintDown.Name = "Btn_PaintDown"
        Me.Btn_PaintUp.Name = "Btn_PaintUp"
        Me.ListBox_DrawOrder.Name = "ListBox_DrawOrder"
        Me.Btn_PaintLast.Name = "Btn_PaintLast"
        Me.Btn_PaintFirst.Name = "Btn_PaintFirst"
        Me.Combo_XAxisMax.Name = "Combo_XAxisMax"
        Me.Combo_XAxisMin.Name = "Combo_XAxisMin"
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
        Me.LabelNC23.Name = "LabelNC23"
        Me.LabelNC22.Name = "LabelNC22"
        Me.LabelNC24.Name = "LabelNC24"
        Me.LabelNC27.Name = "LabelNC27"
        Me.LabelNC25.Name = "LabelNC25"
        Me.HeadingUnderline6.Name = "HeadingUnderline6"
        Me.Check_ExXIntsOnly.Name = "Check_ExXIntsOnly"
        Me.Check_ExYIntsOnly.Name = "Check_ExYIntsOnly"
        Me.LabelNC32.Name = "LabelNC32"
        Me.Spin_ExNumPoints.Name = "Spin_ExNumPoints"
        Me.Spin_ExNumPoints.Maximum = 100000
        Me.Spin_ExNumPoints.Minimum = -100000
        Me.LabelNC35.Name = "LabelNC35"
        Me.Combo_ExXMax.Name = "Combo_ExXMax"
        Me.LabelNC36.Name = "LabelNC36"
        Me.Combo_ExXMin.Name = "Combo_ExXMin"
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
        Me.PanelCurved_ExHide.Name = "PanelCurved_ExHide"
        Me.Btn_ExHide.Name = "Btn_ExHide"
        Me.PanelNC108.Name = "PanelNC108"
        Me.PanelBlueBorder6.Name = "PanelBlueBorder6"
        Me.PanelNC105.Name = "PanelNC105"
        Me.Btn_Detach.Name = "Btn_Detach"
        Me.LabelNC61.Name = "LabelNC61"
        Me.DropDown_ShowLegend.Name = "DropDown_ShowLegend"
        Me.PanelNC110.Name = "PanelNC110"
        Me.RichTextBox_Notes.Name = "RichTextBox_Notes"
        Me.PanelNC112.Name = "PanelNC112"
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.Panel_Help.Name = "Panel_Help"
        Me.Btn_Help.Name = "Btn_Help"
        Me.Btn_Symbols.Name = "Btn_Symbols"
        Me.Panel_Symbols.Name = "Panel_Symbols"
        Me.HeadingUnderline31.Name = "HeadingUnderline31"
        Me.HeadingLine9.Name = "HeadingLine9"
        Me.HeadingLine8.Name = "HeadingLine8"
        Me.HeadingLine7.Name = "HeadingLine7"
        Me.HeadingLine6.Name = "HeadingLine6"
        Me.HeadingLine5.Name = "HeadingLine5"
        Me.HeadingLine10.Name = "HeadingLine10"
        Me.Btn_LeftRefLabFormat.Name = "Btn_LeftRefLabFormat"
        Me.Btn_RightRefLabFormat.Name = "Btn_RightRefLabFormat"
        Me.Btn_TopRefLabFormat.Name = "Btn_TopRefLabFormat"
        Me.Btn_BottomRefLabFormat.Name = "Btn_BottomRefLabFormat"
        Me.LabelNC62.Name = "LabelNC62"
        Me.PanelNC113.Name = "PanelNC113"
        Me.PanelNC117.Name = "PanelNC117"
        Me.HeadingUnderline32.Name = "HeadingUnderline32"
        Me.PanelNC121.Name = "PanelNC121"
        Me.HeadingUnderline40.Name = "HeadingUnderline40"
        Me.Btn_ConBandLineFmt.Name = "Btn_ConBandLineFmt"
        Me.Check_ConBandLine.Name = "Check_ConBandLine"
        Me.Btn_OrthReg.Name = "Btn_OrthReg"
        Me.Check_OrthReg.Name = "Check_OrthReg"
        Me.Btn_LinRegXY.Name = "Btn_LinRegXY"
        Me.Check_LinRegXY.Name = "Check_LinRegXY"
        Me.Btn_ProbEllipLineFmt.Name = "Btn_ProbEllipLineFmt"
        Me.Check_ProbEllipLine.Name = "Check_ProbEllipLine"
        Me.Btn_ProbEllipFillFmt.Name = "Btn_ProbEllipFillFmt"
        Me.Check_ProbEllipFill.Name = "Check_ProbEllipFill"
        Me.Btn_ConBandFillFmt.Name = "Btn_ConBandFillFmt"
        Me.Check_ConBandFill.Name = "Check_ConBandFill"
        Me.Btn_PLFillFmt.Name = "Btn_PLFillFmt"
        Me.Btn_CLFillFmt.Name = "Btn_CLFillFmt"
        Me.Check_CLFill.Name = "Check_CLFill"
        Me.Check_PLFill.Name = "Check_PLFill"
        Me.PanelNC22.Name = "PanelNC22"
        Me.Heading_AltLinReg.Name = "Heading_AltLinReg"
        Me.Spin_AlphaPL.Name = "Spin_AlphaPL"
        Me.Spin_AlphaPL.Maximum = 100000
        Me.Spin_AlphaPL.Minimum = -100000
        Me.Spin_NumCalc.Name = "Spin_NumCalc"
        Me.Spin_NumCalc.Maximum = 100000
        Me.Spin_NumCalc.Minimum = -100000
        Me.Spin_AlphaCL.Name = "Spin_AlphaCL"
        Me.Spin_AlphaCL.Maximum = 100000
        Me.Spin_AlphaCL.Minimum = -100000
        Me.Spin_AlphaConBand.Name = "Spin_AlphaConBand"
        Me.Spin_AlphaConBand.Maximum = 100000
        Me.Spin_AlphaConBand.Minimum = -100000
        Me.Spin_AlphaProbEllip.Name = "Spin_AlphaProbEllip"
        Me.Spin_AlphaProbEllip.Maximum = 100000
        Me.Spin_AlphaProbEllip.Minimum = -100000
        Me.LabelNC74.Name = "LabelNC74"
        Me.Btn_RobRegQ.Name = "Btn_RobRegQ"
        Me.Check_RobRegM.Name = "Check_RobRegM"
        Me.Check_RobRegQ.Name = "Check_RobRegQ"
        Me.Btn_RobRegM.Name = "Btn_RobRegM"
        Me.Spin_PolyOrder.Name = "Spin_PolyOrder"
        Me.Spin_PolyOrder.Maximum = 100000
        Me.Spin_PolyOrder.Minimum = -100000
        Me.LabelNC68.Name = "LabelNC68"
        Me.LabelNC63.Name = "LabelNC63"
        Me.DropDown_ConnectionOrder.Name = "DropDown_ConnectionOrder"
        Me.Spin_RowsInSmooth.Name = "Spin_RowsInSmooth"
        Me.Spin_RowsInSmooth.Maximum = 100000
        Me.Spin_RowsInSmooth.Minimum = -100000
        Me.Spin_LoessRobIter.Name = "Spin_LoessRobIter"
        Me.Spin_LoessRobIter.Maximum = 100000
        Me.Spin_LoessRobIter.Minimum = -100000
        Me.Spin_CalcFracLoess.Name = "Spin_CalcFracLoess"
        Me.Spin_CalcFracLoess.Maximum = 100000
        Me.Spin_CalcFracLoess.Minimum = -100000
        Me.Spin_NumCalcLoess.Name = "Spin_NumCalcLoess"
        Me.Spin_NumCalcLoess.Maximum = 100000
        Me.Spin_NumCalcLoess.Minimum = -100000
        Me.PanelNC162.Name = "PanelNC162"
        Me.PanelNC165.Name = "PanelNC165"
        Me.PanelNC164.Name = "PanelNC164"
        Me.PanelNC163.Name = "PanelNC163"
        Me.Check_RemoveIntercept.Name = "Check_RemoveIntercept"
        Me.PanelNC169.Name = "PanelNC169"
        Me.Btn_LinRegYXFillFmt.Name = "Btn_LinRegYXFillFmt"
        Me.Check_LinRegYXFill.Name = "Check_LinRegYXFill"
        Me.Btn_MedSmoothFill.Name = "Btn_MedSmoothFill"
        Me.Check_MedSmoothFill.Name = "Check_MedSmoothFill"
        Me.Btn_SplineFill.Name = "Btn_SplineFill"
        Me.Check_SplineFill.Name = "Check_SplineFill"
        Me.Btn_LoessFill.Name = "Btn_LoessFill"
        Me.Check_LoessFill.Name = "Check_LoessFill"
        Me.Btn_PolyFill.Name = "Btn_PolyFill"
        Me.Check_PolyFill.Name = "Check_PolyFill"
        Me.PanelNC173.Name = "PanelNC173"
        Me.PanelNC172.Name = "PanelNC172"
        Me.PanelNC171.Name = "PanelNC171"
        Me.PanelNC170.Name = "PanelNC170"
        Me.PanelNC174.Name = "PanelNC174"
        Me.Btn_ConnectFill.Name = "Btn_ConnectFill"
        Me.Check_ConnectFill.Name = "Check_ConnectFill"
        Me.DropDown_FillToLoess.Name = "DropDown_FillToLoess"
        Me.DropDown_FillToConnect.Name = "DropDown_FillToConnect"
        Me.DropDown_FillToPoly.Name = "DropDown_FillToPoly"
        Me.DropDown_FillToLinReg.Name = "DropDown_FillToLinReg"
        Me.DropDown_FillToMedSmooth.Name = "DropDown_FillToMedSmooth"
        Me.DropDown_FillToSpline.Name = "DropDown_FillToSpline"
        Me.Spin_LoessPolyOrder.Name = "Spin_LoessPolyOrder"
        Me.Spin_LoessPolyOrder.Maximum = 100000
        Me.Spin_LoessPolyOrder.Minimum = -100000
        Me.Spin_SplineDerivatives.Name = "Spin_SplineDerivatives"
        Me.Spin_SplineDerivatives.Maximum = 100000
        Me.Spin_SplineDerivatives.Minimum = -100000
        Me.Heading_LinRegEstimation.Name = "Heading_LinRegEstimation"
        Me.Panel_RefLineSingle.Name = "Panel_RefLineSingle"
        Me.Btn_Line45.Name = "Btn_Line45"
        Me.Check_Line45.Name = "Check_Line45"
        Me.DropDown_Line45Fill.Name = "DropDown_Line45Fill"
        Me.Check_Line45Fill.Name = "Check_Line45Fill"
        Me.Btn_Line45Fill.Name = "Btn_Line45Fill"
        Me.Spin_Line45FillTransparency.Name = "Spin_Line45FillTransparency"
        Me.Spin_Line45FillTransparency.Maximum = 100000
        Me.Spin_Line45FillTransparency.Minimum = -100000
        Me.DropDown_DataLabelPosition.Name = "DropDown_DataLabelPosition"
        Me.Btn_DataLabelLayout.Name = "Btn_DataLabelLayout"
        Me.Btn_DataLabelFont.Name = "Btn_DataLabelFont"
        Me.Check_DataLabels.Name = "Check_DataLabels"
        Me.Heading_DataPointLabels.Name = "Heading_DataPointLabels"
        Me.Check_DataLabelSizeOverride.Name = "Check_DataLabelSizeOverride"
        Me.Check_DataLabelColorOverride.Name = "Check_DataLabelColorOverride"
        Me.Check_CancelInteractive.Name = "Check_CancelInteractive"
        Me.Btn_YErrorBarsLineFmt.Name = "Btn_YErrorBarsLineFmt"
        Me.Check_YErrorBars.Name = "Check_YErrorBars"
        Me.Check_XErrorBars.Name = "Check_XErrorBars"
        Me.Check_YCrossbars.Name = "Check_YCrossbars"
        Me.Spin_YErrorBarCrossbarPercentWidth.Name = "Spin_YErrorBarCrossbarPercentWidth"
        Me.Spin_YErrorBarCrossbarPercentWidth.Maximum = 100000
        Me.Spin_YErrorBarCrossbarPercentWidth.Minimum = -100000
        Me.Btn_XErrorBarsLineFmt.Name = "Btn_XErrorBarsLineFmt"
        Me.Spin_XErrorBarCrossbarPercentWidth.Name = "Spin_XErrorBarCrossbarPercentWidth"
        Me.Spin_XErrorBarCrossbarPercentWidth.Maximum = 100000
        Me.Spin_XErrorBarCrossbarPercentWidth.Minimum = -100000
        Me.Check_XCrossbars.Name = "Check_XCrossbars"
        Me.DropDown_ErrorXDirection.Name = "DropDown_ErrorXDirection"
        Me.DropDown_ErrorYDirection.Name = "DropDown_ErrorYDirection"
        Me.LabelNC72.Name = "LabelNC72"
        Me.PanelNC126.Name = "PanelNC126"
        Me.HeadingUnderline45.Name = "HeadingUnderline45"
        Me.Panel_YErrorBarFormat.Name = "Panel_YErrorBarFormat"
        Me.Panel_XErrorBarFormat.Name = "Panel_XErrorBarFormat"
        Me.Combo_ErrorXConfLevel.Name = "Combo_ErrorXConfLevel"
        Me.DropDown_ErrorXType.Name = "DropDown_ErrorXType"
        Me.Combo_ErrorXMultiplier.Name = "Combo_ErrorXMultiplier"
        Me.LabelNC75.Name = "LabelNC75"
        Me.LabelNC76.Name = "LabelNC76"
        Me.PanelNC157.Name = "PanelNC157"
        Me.LabelNC77.Name = "LabelNC77"
        Me.LabelNC78.Name = "LabelNC78"
        Me.Combo_ErrorYConfLevel.Name = "Combo_ErrorYConfLevel"
        Me.DropDown_ErrorYType.Name = "DropDown_ErrorYType"
        Me.Combo_ErrorYMultiplier.Name = "Combo_ErrorYMultiplier"
        Me.LabelNC95.Name = "LabelNC95"
        Me.LabelNC71.Name = "LabelNC71"
        Me.Label_YCenter.Name = "Label_YCenter"
        Me.DropDown_YCenterType.Name = "DropDown_YCenterType"
        Me.Label_XCenter.Name = "Label_XCenter"
        Me.DropDown_XCenterType.Name = "DropDown_XCenterType"
        Me.Btn_RawDataSymbols.Name = "Btn_RawDataSymbols"
        Me.Check_ShowRawDataSymbols.Name = "Check_ShowRawDataSymbols"
        Me.DropDown_RawDataLoc.Name = "DropDown_RawDataLoc"
        Me.Panel_Center.Name = "Panel_Center"
        Me.HeadingUnderline48.Name = "HeadingUnderline48"
        Me.Combo_ErrorXPercentileHigh.Name = "Combo_ErrorXPercentileHigh"
        Me.Combo_ErrorXPercentileLow.Name = "Combo_ErrorXPercentileLow"
        Me.Combo_ErrorYPercentileHigh.Name = "Combo_ErrorYPercentileHigh"
        Me.Combo_ErrorYPercentileLow.Name = "Combo_ErrorYPercentileLow"
        Me.DropDown_ErrorYTypeMedian.Name = "DropDown_ErrorYTypeMedian"
        Me.DropDown_ErrorXTypeMedian.Name = "DropDown_ErrorXTypeMedian"
        Me.Label_XPerc2.Name = "Label_XPerc2"
        Me.Label_XPerc1.Name = "Label_XPerc1"
        Me.Label_YPerc2.Name = "Label_YPerc2"
        Me.Label_YPerc1.Name = "Label_YPerc1"
        Me.Check_CombineGroups.Name = "Check_CombineGroups"
        Me._spinLegendSpacingBefore.Name = "_spinLegendSpacingBefore"
        Me._spinLegendSpacingBefore.Maximum = 100000
        Me._spinLegendSpacingBefore.Minimum = -100000
        Me._spinLegendMarginRight.Name = "_spinLegendMarginRight"
        Me._spinLegendMarginRight.Maximum = 100000
        Me._spinLegendMarginRight.Minimum = -100000
        Me._spinLegendMarginTop.Name = "_spinLegendMarginTop"
        Me._spinLegendMarginTop.Maximum = 100000
        Me._spinLegendMarginTop.Minimum = -100000
        Me._spinLegendMarginBottom.Name = "_spinLegendMarginBottom"
        Me._spinLegendMarginBottom.Maximum = 100000
        Me._spinLegendMarginBottom.Minimum = -100000
        Me._spinLegMargInBetweenColumns.Name = "_spinLegMargInBetweenColumns"
        Me._spinLegMargInBetweenColumns.Maximum = 100000
        Me._spinLegMargInBetweenColumns.Minimum = -100000
        Me._spinLegMargInBottom.Name = "_spinLegMargInBottom"
        Me._spinLegMargInBottom.Maximum = 100000
        Me._spinLegMargInBottom.Minimum = -100000
        Me._spinLegMargInTop.Name = "_spinLegMargInTop"
        Me._spinLegMargInTop.Maximum = 100000
        Me._spinLegMargInTop.Minimum = -100000
        Me._spinLegMargInRight.Name = "_spinLegMargInRight"
        Me._spinLegMargInRight.Maximum = 100000
        Me._spinLegMargInRight.Minimum = -100000
        Me._spinLegMargInLeft.Name = "_spinLegMargInLeft"
        Me._spinLegMargInLeft.Maximum = 100000
        Me._spinLegMargInLeft.Minimum = -100000
        Me._dropDownLegendVertSpacingGrp.Name = "_dropDownLegendVertSpacingGrp"
        Me._dropDownLegendUseSizeGrp.Name = "_dropDownLegendUseSizeGrp"
        Me._dropDownLegendDispSymGrp.Name = "_dropDownLegendDispSymGrp"
        Me._checkGLabelCustomSize.Name = "_checkGLabelCustomSize"
        Me._checkLegendNewColValue.Name = "_checkLegendNewColValue"
        Me._checkLegendNewColRefSym.Name = "_checkLegendNewColRefSym"
        Me._checkLegendShowGroups.Name = "_checkLegendShowGroups"
        Me._spinBoxNC70.Name = "_spinBoxNC70"
        Me._spinBoxNC70.Maximum = 100000
        Me._spinBoxNC70.Minimum = -100000
        Me._checkSLabelCustomSize.Name = "_checkSLabelCustomSize"
        Me._dropDownLegendDispSymRefSym.Name = "_dropDownLegendDispSymRefSym"
        Me._dropDownLegendUseSizeRefSym.Name = "_dropDownLegendUseSizeRefSym"
        Me._spinSLabelSymbolSize.Name = "_spinSLabelSymbolSize"
        Me._spinSLabelSymbolSize.Maximum = 100000
        Me._spinSLabelSymbolSize.Minimum = -100000
        Me._spinLegendMargSymText.Name = "_spinLegendMargSymText"
        Me._spinLegendMargSymText.Maximum = 100000
        Me._spinLegendMargSymText.Minimum = -100000
        Me._dropDownTLabelShowSymbols.Name = "_dropDownTLabelShowSymbols"
        Me._dropDownLegendLabelOrder.Name = "_dropDownLegendLabelOrder"
        Me._textBoxLegendSeparator.Name = "_textBoxLegendSeparator"
        Me._dropDownNumLegendColumns.Name = "_dropDownNumLegendColumns"
        Me.checkConBandFill.Name = "checkConBandFill"
        Me.btnPLFillFmt.Name = "btnPLFillFmt"
        Me.btnCLFillFmt.Name = "btnCLFillFmt"
        Me.checkCLFill.Name = "checkCLFill"
        Me.checkPLFill.Name = "checkPLFill"
        Me.headingAltLinReg.Name = "headingAltLinReg"
        Me.spinAlphaPL.Name = "spinAlphaPL"
        Me.spinAlphaPL.Maximum = 100000
        Me.spinAlphaPL.Minimum = -100000
        Me.spinNumCalc.Name = "spinNumCalc"
        Me.spinNumCalc.Maximum = 100000
        Me.spinNumCalc.Minimum = -100000
        Me.spinAlphaCL.Name = "spinAlphaCL"
        Me.spinAlphaCL.Maximum = 100000
        Me.spinAlphaCL.Minimum = -100000
        Me.spinAlphaConBand.Name = "spinAlphaConBand"
        Me.spinAlphaConBand.Maximum = 100000
        Me.spinAlphaConBand.Minimum = -100000
        Me.spinAlphaProbEllip.Name = "spinAlphaProbEllip"
        Me.spinAlphaProbEllip.Maximum = 100000
        Me.spinAlphaProbEllip.Minimum = -100000
        Me.btnRobRegQ.Name = "btnRobRegQ"
        Me.checkRobRegM.Name = "checkRobRegM"
        Me.checkRobRegQ.Name = "checkRobRegQ"
        Me.btnRobRegM.Name = "btnRobRegM"
        Me.spinPolyOrder.Name = "spinPolyOrder"
        Me.spinPolyOrder.Maximum = 100000
        Me.spinPolyOrder.Minimum = -100000
        Me.dropDownConnectionOrder.Name = "dropDownConnectionOrder"
        Me.spinRowsInSmooth.Name = "spinRowsInSmooth"
        Me.spinRowsInSmooth.Maximum = 100000
        Me.spinRowsInSmooth.Minimum = -100000
        Me.spinLoessRobIter.Name = "spinLoessRobIter"
        Me.spinLoessRobIter.Maximum = 100000
        Me.spinLoessRobIter.Minimum = -100000
        Me.spinCalcFracLoess.Name = "spinCalcFracLoess"
        Me.spinCalcFracLoess.Maximum = 100000
        Me.spinCalcFracLoess.Minimum = -100000
        Me.spinNumCalcLoess.Name = "spinNumCalcLoess"
        Me.spinNumCalcLoess.Maximum = 100000
        Me.spinNumCalcLoess.Minimum = -100000
        Me.checkRemoveIntercept.Name = "checkRemoveIntercept"
        Me.btnLinRegYXFillFmt.Name = "btnLinRegYXFillFmt"
        Me.checkLinRegYXFill.Name = "checkLinRegYXFill"
        Me.btnMedSmoothFill.Name = "btnMedSmoothFill"
        Me.checkMedSmoothFill.Name = "checkMedSmoothFill"
        Me.btnSplineFill.Name = "btnSplineFill"
        Me.checkSplineFill.Name = "checkSplineFill"
        Me.btnLoessFill.Name = "btnLoessFill"
        Me.checkLoessFill.Name = "checkLoessFill"
        Me.btnPolyFill.Name = "btnPolyFill"
        Me.checkPolyFill.Name = "checkPolyFill"
        Me.btnConnectFill.Name = "btnConnectFill"
        Me.comboYGrid1.Name = "comboYGrid1"
        Me.comboXGrid1.Name = "comboXGrid1"
        Me.checkExXIntsOnly.Name = "checkExXIntsOnly"
        Me.checkExYIntsOnly.Name = "checkExYIntsOnly"
        Me.spinExNumPoints.Name = "spinExNumPoints"
        Me.spinExNumPoints.Maximum = 100000
        Me.spinExNumPoints.Minimum = -100000
        Me.comboExXMax.Name = "comboExXMax"
        Me.comboExXMin.Name = "comboExXMin"
        Me.comboExYMax.Name = "comboExYMax"
        Me.comboExYMin.Name = "comboExYMin"
        Me.btnExNewData.Name = "btnExNewData"
        Me.checkBackgroundFrame.Name = "checkBackgroundFrame"
        Me.btnBackgroundFrame.Name = "btnBackgroundFrame"
        Me.checkBackgroundFill.Name = "checkBackgroundFill"
        Me.checkInteriorFill.Name = "checkInteriorFill"
        Me.panelPicBox.Name = "panelPicBox"
        Me.checkExActualSize.Name = "checkExActualSize"
        Me.panelCurvedExHide.Name = "panelCurvedExHide"
        Me.btnExHide.Name = "btnExHide"
        Me.btnDetach.Name = "btnDetach"
        Me.dropDownShowLegend.Name = "dropDownShowLegend"
        Me.richTextBoxNotes.Name = "richTextBoxNotes"
        Me.panelHelp.Name = "panelHelp"
        Me.btnHelp.Name = "btnHelp"
        Me.btnSymbols.Name = "btnSymbols"
        Me.panelSymbols.Name = "panelSymbols"
        Me.btnLeftRefLabFormat.Name = "btnLeftRefLabFormat"
        Me.btnRightRefLabFormat.Name = "btnRightRefLabFormat"
        Me.btnTopRefLabFormat.Name = "btnTopRefLabFormat"
        Me.btnBottomRefLabFormat.Name = "btnBottomRefLabFormat"
        Me.btnConBandLineFmt.Name = "btnConBandLineFmt"
        Me.checkConBandLine.Name = "checkConBandLine"
        Me.btnOrthReg.Name = "btnOrthReg"
        Me.checkOrthReg.Name = "checkOrthReg"
        Me.btnLinRegXY.Name = "btnLinRegXY"
        Me.checkLinRegXY.Name = "checkLinRegXY"
        Me.btnProbEllipLineFmt.Name = "btnProbEllipLineFmt"
        Me.checkProbEllipLine.Name = "checkProbEllipLine"
        Me.btnProbEllipFillFmt.Name = "btnProbEllipFillFmt"
        Me.checkProbEllipFill.Name = "checkProbEllipFill"
        Me.btnConBandFillFmt.Name = "btnConBandFillFmt"
        Me.tabButton15.Name = "tabButton15"
        Me.tabButton14.Name = "tabButton14"
        Me.tabButton13.Name = "tabButton13"
        Me.tabPanel13.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tabPanel13.Name = "tabPanel13"
        Me.tabPanel14.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tabPanel14.Name = "tabPanel14"
        Me.tabPanel15.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tabPanel15.Name = "tabPanel15"
        Me.MainPanel.Name = "MainPanel"
        Me.TitleUnderline.Name = "TitleUnderline"
        Me.OrangeButton.Name = "OrangeButton"
        '
        'ChartTab
        '
        Me.ChartTab.Name = "ChartTab"
        Me.ChartTab.Size = New System.Drawing.Size(600, 450)
        Me.TopLabelPanel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TopLabelPanel.Name = "TopLabelPanel"
        Me.AxisLabel.Name = "AxisLabel"
        Me.ContentPanel.Name = "ContentPanel"
        Me.SubtitleUnderline.Name = "SubtitleUnderline"
        Me.XLabel.Name = "XLabel"
        Me.YLabel.Name = "YLabel"
        Me.FooterUnderline.Name = "FooterUnderline"
        Me.XMinSpin.Name = "XMinSpin"
        Me.XMinSpin.Maximum = 100000
        Me.XMinSpin.Minimum = -100000
        Me.XMaxSpin.Name = "XMaxSpin"
        Me.XMaxSpin.Maximum = 100000
        Me.XMaxSpin.Minimum = -100000
        Me.ErrorLabel.Name = "ErrorLabel"
        Me.ErrorUnderline.Name = "ErrorUnderline"
        Me.StatusLabel.Name = "StatusLabel"
        Me.UnitLabel.Name = "UnitLabel"
        Me.LegendUnderline.Name = "LegendUnderline"
        Me.ShowGridCheck.Name = "ShowGridCheck"
        Me.OptionsPanel.Name = "OptionsPanel"
        Me.ExportSplitButton.Name = "ExportSplitButton"
        Me.MarkerSizeSpin.Name = "MarkerSizeSpin"
        Me.MarkerSizeSpin.Maximum = 100000
        Me.MarkerSizeSpin.Minimum = -100000
        Me.ValueLabel.Name = "ValueLabel"
        Me.PrintSplitButton.Name = "PrintSplitButton"
        Me.ShowErrorBarsCheck.Name = "ShowErrorBarsCheck"
        Me.ButtonPanel.Name = "ButtonPanel"
        Me.LineWidthSpin.Name = "LineWidthSpin"
        Me.LineWidthSpin.Maximum = 100000
        Me.LineWidthSpin.Minimum = -100000
        Me.PointSizeSpin.Name = "PointSizeSpin"
        Me.PointSizeSpin.Maximum = 100000
        Me.PointSizeSpin.Minimum = -100000
        Me.DecimalsSpin.Name = "DecimalsSpin"
        Me.DecimalsSpin.Maximum = 100000
        Me.DecimalsSpin.Minimum = -100000
        Me.OpacitySpin.Name = "OpacitySpin"
        Me.OpacitySpin.Maximum = 100000
        Me.OpacitySpin.Minimum = -100000
        Me.ApplyButton.Name = "ApplyButton"
        Me.AutoScaleCheckBox.Name = "AutoScaleCheckBox"
        Me.BottomBorderPanel.Name = "BottomBorderPanel"
        Me.BrowseButton.Name = "BrowseButton"
        Me.Button01.Name = "Button01"
        Me.Button012.Name = "Button012"
        Me.Button012Alt.Name = "Button012Alt"
        Me.Button013.Name = "Button013"
        Me.Button01Alt.Name = "Button01Alt"
        Me.Button02.Name = "Button02"
        Me.Button022.Name = "Button022"
        Me.Button022Alt.Name = "Button022Alt"
        Me.Button023.Name = "Button023"
        Me.Button02Alt.Name = "Button02Alt"
        Me.Button03.Name = "Button03"
        Me.Button032.Name = "Button032"
        Me.Button032Alt.Name = "Button032Alt"
        Me.Button033.Name = "Button033"
        Me.Button03Alt.Name = "Button03Alt"
        Me.Button04.Name = "Button04"
        Me.Button042.Name = "Button042"
        Me.Button043.Name = "Button043"
        Me.Button04Alt.Name = "Button04Alt"
        Me.Button05.Name = "Button05"
        Me.Button052.Name = "Button052"
        Me.Button053.Name = "Button053"
        Me.Button05Alt.Name = "Button05Alt"
        Me.Button06.Name = "Button06"
        Me.Button062.Name = "Button062"
        Me.Button063.Name = "Button063"
        Me.Button06Alt.Name = "Button06Alt"
        Me.Button07.Name = "Button07"
        Me.Button072.Name = "Button072"
        Me.Button073.Name = "Button073"
        Me.Button07Alt.Name = "Button07Alt"
        Me.Button08.Name = "Button08"
        Me.Button082.Name = "Button082"
        Me.Button09.Name = "Button09"
        Me.Button092.Name = "Button092"
        Me.Button102.Name = "Button102"
        Me.Button102Alt.Name = "Button102Alt"
        Me.Button10Alt.Name = "Button10Alt"
        Me.Button11.Name = "Button11"
        Me.Button110.Name = "Button110"
        Me.Button111.Name = "Button111"
        Me.Button112.Name = "Button112"
        Me.Button11Alt.Name = "Button11Alt"
        Me.Button12.Name = "Button12"
        Me.Button122.Name = "Button122"
        Me.Button123.Name = "Button123"
        Me.Button12Alt.Name = "Button12Alt"
        Me.Button13.Name = "Button13"
        Me.Button13Alt.Name = "Button13Alt"
        Me.Button14.Name = "Button14"
        Me.Button14Alt.Name = "Button14Alt"
        Me.Button15.Name = "Button15"
        Me.Button152.Name = "Button152"
        Me.Button15Alt.Name = "Button15Alt"
        Me.Button16.Name = "Button16"
        Me.Button16Alt.Name = "Button16Alt"
        Me.Button17.Name = "Button17"
        Me.Button17Alt.Name = "Button17Alt"
        Me.Button18.Name = "Button18"
        Me.Button182.Name = "Button182"
        Me.Button18Alt.Name = "Button18Alt"
        Me.Button19.Name = "Button19"
        Me.Button19Alt.Name = "Button19Alt"
        Me.Button1Alt.Name = "Button1Alt"
        Me.Button1Ctl.Name = "Button1Ctl"
        Me.Button20.Name = "Button20"
        Me.Button20Alt.Name = "Button20Alt"
        Me.Button21.Name = "Button21"
        Me.Button21Alt.Name = "Button21Alt"
        Me.Button22.Name = "Button22"
        Me.Button23.Name = "Button23"
        Me.Button24.Name = "Button24"
        Me.Button2Alt.Name = "Button2Alt"
        Me.Button2Ctl.Name = "Button2Ctl"
        Me.Button32.Name = "Button32"
        Me.Button33.Name = "Button33"
        Me.Button34.Name = "Button34"
        Me.Button38.Name = "Button38"
        Me.Button3Alt.Name = "Button3Alt"
        Me.Button3Ctl.Name = "Button3Ctl"
        Me.Button40.Name = "Button40"
        Me.Button42.Name = "Button42"
        Me.Button422.Name = "Button422"
        Me.Button43.Name = "Button43"
        Me.Button44.Name = "Button44"
        Me.Button442.Name = "Button442"
        Me.Button46.Name = "Button46"
        Me.Button4Alt.Name = "Button4Alt"
        Me.Button4Ctl.Name = "Button4Ctl"
        Me.Button52.Name = "Button52"
        Me.Button53.Name = "Button53"
        Me.Button54.Name = "Button54"
        Me.Button55.Name = "Button55"
        Me.Button5Alt.Name = "Button5Alt"
        Me.Button5Ctl.Name = "Button5Ctl"
        Me.Button62.Name = "Button62"
        Me.Button6Alt.Name = "Button6Alt"
        Me.Button6Ctl.Name = "Button6Ctl"
        Me.Button72.Name = "Button72"
        Me.Button7Alt.Name = "Button7Alt"
        Me.Button7Ctl.Name = "Button7Ctl"
        Me.Button82.Name = "Button82"
        Me.Button8Alt.Name = "Button8Alt"
        Me.Button8Ctl.Name = "Button8Ctl"
        Me.Button9.Name = "Button9"
        Me.Button92.Name = "Button92"
        Me.Button9Alt.Name = "Button9Alt"
        Me.ButtonNc11.Name = "ButtonNc11"
        Me.ButtonNc13.Name = "ButtonNc13"
        Me.ButtonNc15.Name = "ButtonNc15"
        Me.ButtonNc17.Name = "ButtonNc17"
        Me.ButtonNc19.Name = "ButtonNc19"
        Me.ButtonNc21.Name = "ButtonNc21"
        Me.ButtonNc23.Name = "ButtonNc23"
        Me.ButtonNc25.Name = "ButtonNc25"
        Me.ButtonNc27.Name = "ButtonNc27"
        Me.ButtonNc29.Name = "ButtonNc29"
        Me.ButtonNc3.Name = "ButtonNc3"
        Me.ButtonNc31.Name = "ButtonNc31"
        Me.ButtonNc33.Name = "ButtonNc33"
        Me.ButtonNc35.Name = "ButtonNc35"
        Me.ButtonNc37.Name = "ButtonNc37"
        Me.ButtonNc5.Name = "ButtonNc5"
        Me.ButtonNc7.Name = "ButtonNc7"
        Me.ButtonNc9.Name = "ButtonNc9"
        Me.ButtonNcSlot1.Name = "ButtonNcSlot1"
        Me.ButtonNcSlot3.Name = "ButtonNcSlot3"
        Me.ButtonNcSlot4.Name = "ButtonNcSlot4"
        Me.ButtonNcSlot5.Name = "ButtonNcSlot5"
        Me.ButtonNcSlot6.Name = "ButtonNcSlot6"
        Me.ButtonNcSlot7.Name = "ButtonNcSlot7"
        Me.ButtonNcSlot8.Name = "ButtonNcSlot8"
        Me.ButtonOrangeSlot32.Name = "ButtonOrangeSlot32"
        Me.CancelButton.Name = "CancelButton"
        Me.Check01.Name = "Check01"
        Me.Check02.Name = "Check02"
        Me.Check1.Name = "Check1"
        Me.Check10.Name = "Check10"
        Me.Check2.Name = "Check2"
        Me.Check3.Name = "Check3"
        Me.Check4.Name = "Check4"
        Me.Check5.Name = "Check5"
        Me.Check6.Name = "Check6"
        Me.Check7.Name = "Check7"
        Me.Check8.Name = "Check8"
        Me.Check9.Name = "Check9"
        Me.CheckBox01.Name = "CheckBox01"
        Me.CheckBox012.Name = "CheckBox012"
        Me.CheckBox012Alt.Name = "CheckBox012Alt"
        Me.CheckBox013.Name = "CheckBox013"
        Me.CheckBox01Alt.Name = "CheckBox01Alt"
        Me.CheckBox02.Name = "CheckBox02"
        Me.CheckBox022.Name = "CheckBox022"
        Me.CheckBox023.Name = "CheckBox023"
        Me.CheckBox024.Name = "CheckBox024"
        Me.CheckBox03.Name = "CheckBox03"
        Me.CheckBox032.Name = "CheckBox032"
        Me.CheckBox033.Name = "CheckBox033"
        Me.CheckBox034.Name = "CheckBox034"
        Me.CheckBox04.Name = "CheckBox04"
        Me.CheckBox042.Name = "CheckBox042"
        Me.CheckBox043.Name = "CheckBox043"
        Me.CheckBox044.Name = "CheckBox044"
        Me.CheckBox04Alt.Name = "CheckBox04Alt"
        Me.CheckBox05.Name = "CheckBox05"
        Me.CheckBox052.Name = "CheckBox052"
        Me.CheckBox053.Name = "CheckBox053"
        Me.CheckBox054.Name = "CheckBox054"
        Me.CheckBox05Alt.Name = "CheckBox05Alt"
        Me.CheckBox062.Name = "CheckBox062"
        Me.CheckBox063.Name = "CheckBox063"
        Me.CheckBox07.Name = "CheckBox07"
        Me.CheckBox082.Name = "CheckBox082"
        Me.CheckBox09.Name = "CheckBox09"
        Me.CheckBox10.Name = "CheckBox10"
        Me.CheckBox102.Name = "CheckBox102"
        Me.CheckBox103.Name = "CheckBox103"
        Me.CheckBox11.Name = "CheckBox11"
        Me.CheckBox112.Name = "CheckBox112"
        Me.CheckBox113.Name = "CheckBox113"
        Me.CheckBox12.Name = "CheckBox12"
        Me.CheckBox122.Name = "CheckBox122"
        Me.CheckBox13.Name = "CheckBox13"
        Me.CheckBox132.Name = "CheckBox132"
        Me.CheckBox14.Name = "CheckBox14"
        Me.CheckBox142.Name = "CheckBox142"
        Me.CheckBox15.Name = "CheckBox15"
        Me.CheckBox152.Name = "CheckBox152"
        Me.CheckBox16.Name = "CheckBox16"
        Me.CheckBox162.Name = "CheckBox162"
        Me.CheckBox16Alt.Name = "CheckBox16Alt"
        Me.CheckBox17.Name = "CheckBox17"
        Me.CheckBox172.Name = "CheckBox172"
        Me.CheckBox17Alt.Name = "CheckBox17Alt"
        Me.CheckBox18.Name = "CheckBox18"
        Me.CheckBox182.Name = "CheckBox182"
        Me.CheckBox19.Name = "CheckBox19"
        Me.CheckBox192.Name = "CheckBox192"
        Me.CheckBox1Alt.Name = "CheckBox1Alt"
        Me.CheckBox1Ctl.Name = "CheckBox1Ctl"
        Me.CheckBox20.Name = "CheckBox20"
        Me.CheckBox202.Name = "CheckBox202"
        Me.CheckBox21.Name = "CheckBox21"
        Me.CheckBox212.Name = "CheckBox212"
        Me.CheckBox22.Name = "CheckBox22"
        Me.CheckBox222.Name = "CheckBox222"
        Me.CheckBox22Alt.Name = "CheckBox22Alt"
        Me.CheckBox23.Name = "CheckBox23"
        Me.CheckBox232.Name = "CheckBox232"
        Me.CheckBox24.Name = "CheckBox24"
        Me.CheckBox242.Name = "CheckBox242"
        Me.CheckBox25.Name = "CheckBox25"
        Me.CheckBox252.Name = "CheckBox252"
        Me.CheckBox26.Name = "CheckBox26"
        Me.CheckBox27.Name = "CheckBox27"
        Me.CheckBox28.Name = "CheckBox28"
        Me.CheckBox29.Name = "CheckBox29"
        Me.CheckBox2Alt.Name = "CheckBox2Alt"
        Me.CheckBox30.Name = "CheckBox30"
        Me.CheckBox31.Name = "CheckBox31"
        Me.CheckBox32.Name = "CheckBox32"
        Me.CheckBox32Alt.Name = "CheckBox32Alt"
        Me.CheckBox33.Name = "CheckBox33"
        Me.CheckBox36.Name = "CheckBox36"
        Me.CheckBox39.Name = "CheckBox39"
        Me.CheckBox3Alt.Name = "CheckBox3Alt"
        Me.CheckBox41.Name = "CheckBox41"
        Me.CheckBox43.Name = "CheckBox43"
        Me.CheckBox45.Name = "CheckBox45"
        Me.CheckBox47.Name = "CheckBox47"
        Me.CheckBox4Alt.Name = "CheckBox4Alt"
        Me.CheckBox54.Name = "CheckBox54"
        Me.CheckBox5Alt.Name = "CheckBox5Alt"
        Me.CheckBox6.Name = "CheckBox6"
        Me.CheckBox6Alt.Name = "CheckBox6Alt"
        Me.CheckBox7.Name = "CheckBox7"
        Me.CheckBox7Alt.Name = "CheckBox7Alt"
        Me.CheckBox8.Name = "CheckBox8"
        Me.CheckBox9.Name = "CheckBox9"
        Me.CheckBoxControl56.Name = "CheckBoxControl56"
        Me.CheckBoxControl60.Name = "CheckBoxControl60"
        Me.CheckBoxControl62.Name = "CheckBoxControl62"
        Me.CheckBoxControl64.Name = "CheckBoxControl64"
        Me.CheckBoxControl74.Name = "CheckBoxControl74"
        Me.CheckBoxNc1.Name = "CheckBoxNc1"
        Me.CheckBoxNc3.Name = "CheckBoxNc3"
        Me.CheckBoxNc5.Name = "CheckBoxNc5"
        Me.CheckBoxNc7.Name = "CheckBoxNc7"
        Me.CheckBoxNcSlot1.Name = "CheckBoxNcSlot1"
        Me.CheckBoxNcSlot2.Name = "CheckBoxNcSlot2"
        Me.CheckBoxNcSlot3.Name = "CheckBoxNcSlot3"
        Me.CheckBoxNcSlot4.Name = "CheckBoxNcSlot4"
        Me.CheckBoxNcSlot5.Name = "CheckBoxNcSlot5"
        Me.CheckBoxNcSlot6.Name = "CheckBoxNcSlot6"
        Me.CheckBoxNcSlot7.Name = "CheckBoxNcSlot7"
        Me.CheckedList1.Name = "CheckedList1"
        Me.CheckedList2.Name = "CheckedList2"
        Me.CheckedList3.Name = "CheckedList3"
        Me.CheckedList4.Name = "CheckedList4"
        Me.CheckedList5.Name = "CheckedList5"
        Me.CheckedList6.Name = "CheckedList6"
        Me.CheckedList7.Name = "CheckedList7"
        Me.CloseButton.Name = "CloseButton"
        Me.Combo01.Name = "Combo01"
        Me.Combo02.Name = "Combo02"
        Me.Combo03.Name = "Combo03"
        Me.Combo04.Name = "Combo04"
        Me.Combo05.Name = "Combo05"
        Me.Combo06.Name = "Combo06"
        Me.Combo07.Name = "Combo07"
        Me.Combo08.Name = "Combo08"
        Me.Combo09.Name = "Combo09"
        Me.Combo1.Name = "Combo1"
        Me.Combo10.Name = "Combo10"
        Me.Combo11.Name = "Combo11"
        Me.Combo12.Name = "Combo12"
        Me.Combo13.Name = "Combo13"
        Me.Combo14.Name = "Combo14"
        Me.Combo15.Name = "Combo15"
        Me.Combo16.Name = "Combo16"
        Me.Combo2.Name = "Combo2"
        Me.Combo3.Name = "Combo3"
        Me.Combo4.Name = "Combo4"
        Me.Combo5.Name = "Combo5"
        Me.Combo6.Name = "Combo6"
        Me.Combo7.Name = "Combo7"
        Me.Combo8.Name = "Combo8"
        Me.Combo9.Name = "Combo9"
        Me.ComboBox01.Name = "ComboBox01"
        Me.ComboBox012.Name = "ComboBox012"
        Me.ComboBox02.Name = "ComboBox02"
        Me.ComboBox023.Name = "ComboBox023"
        Me.ComboBox02Alt.Name = "ComboBox02Alt"
        Me.ComboBox03.Name = "ComboBox03"
        Me.ComboBox032.Name = "ComboBox032"
        Me.ComboBox04.Name = "ComboBox04"
        Me.ComboBox05.Name = "ComboBox05"
        Me.ComboBox052.Name = "ComboBox052"
        Me.ComboBox06.Name = "ComboBox06"
        Me.ComboBox062.Name = "ComboBox062"
        Me.ComboBox07.Name = "ComboBox07"
        Me.ComboBox072.Name = "ComboBox072"
        Me.ComboBox08.Name = "ComboBox08"
        Me.ComboBox09.Name = "ComboBox09"
        Me.ComboBox1.Name = "ComboBox1"
        Me.ComboBox10.Name = "ComboBox10"
        Me.ComboBox11.Name = "ComboBox11"
        Me.ComboBox12.Name = "ComboBox12"
        Me.ComboBox13.Name = "ComboBox13"
        Me.ComboBox14.Name = "ComboBox14"
        Me.ComboBox15.Name = "ComboBox15"
        Me.ComboBox16.Name = "ComboBox16"
        Me.ComboBox17.Name = "ComboBox17"
        Me.ComboBox18.Name = "ComboBox18"
        Me.ComboBox19.Name = "ComboBox19"
        Me.ComboBox1Alt.Name = "ComboBox1Alt"
        Me.ComboBox2.Name = "ComboBox2"
        Me.ComboBox22.Name = "ComboBox22"
        Me.ComboBox222.Name = "ComboBox222"
        Me.ComboBox2Alt.Name = "ComboBox2Alt"
        Me.ComboBox3.Name = "ComboBox3"
        Me.ComboBox32.Name = "ComboBox32"
        Me.ComboBox4.Name = "ComboBox4"
        Me.ComboBox42.Name = "ComboBox42"
        Me.ComboBox5.Name = "ComboBox5"
        Me.ComboBox52.Name = "ComboBox52"
        Me.ComboBox6.Name = "ComboBox6"
        Me.ComboBox7.Name = "ComboBox7"
        Me.ComboBox8.Name = "ComboBox8"
        Me.ComboBox9.Name = "ComboBox9"
        Me.ComboBoxControl100.Name = "ComboBoxControl100"
        Me.ComboBoxControl106.Name = "ComboBoxControl106"
        Me.ComboBoxControl44.Name = "ComboBoxControl44"
        Me.ComboBoxControl48.Name = "ComboBoxControl48"
        Me.ComboBoxControl52.Name = "ComboBoxControl52"
        Me.ComboBoxControl76.Name = "ComboBoxControl76"
        Me.ComboBoxControl80.Name = "ComboBoxControl80"
        Me.ComboBoxControl94.Name = "ComboBoxControl94"
        Me.ComboBoxNc10.Name = "ComboBoxNc10"
        Me.ComboBoxNc2.Name = "ComboBoxNc2"
        Me.ComboBoxNc8.Name = "ComboBoxNc8"
        Me.ComboBoxNcSlot1.Name = "ComboBoxNcSlot1"
        Me.ComboBoxNcSlot2.Name = "ComboBoxNcSlot2"
        Me.CopyButton.Name = "CopyButton"
        Me.DeleteButton.Name = "DeleteButton"
        Me.ErrorPanel.Name = "ErrorPanel"
        Me.ExportButton2.Name = "ExportButton2"
        Me.ExtraSymbolSplitButton.Name = "ExtraSymbolSplitButton"
        Me.FrameLine.Name = "FrameLine"
        Me.Heading3.Name = "Heading3"
        Me.HeadingUnderline23.Name = "HeadingUnderline23"
        Me.Label012.Name = "Label012"
        Me.Label022.Name = "Label022"
        Me.Label032.Name = "Label032"
        Me.Label062.Name = "Label062"
        Me.Label082.Name = "Label082"
        Me.Label092.Name = "Label092"
        Me.Label114.Name = "Label114"
        Me.Label132.Name = "Label132"
        Me.LegendGroupColumnCheckBox.Name = "LegendGroupColumnCheckBox"
        Me.LegendGroupTitleTextBox.Name = "LegendGroupTitleTextBox"
        Me.LegendLabelSpacingSpinBox.Name = "LegendLabelSpacingSpinBox"
        Me.LegendLabelSpacingSpinBox.Maximum = 100000
        Me.LegendLabelSpacingSpinBox.Minimum = -100000
        Me.LegendLabelTitleTextBox.Name = "LegendLabelTitleTextBox"
        Me.LegendPanel.Name = "LegendPanel"
        Me.ListBox01.Name = "ListBox01"
        Me.ListBox1.Name = "ListBox1"
        Me.ListBox2.Name = "ListBox2"
        Me.MainSplitter.Dock = System.Windows.Forms.DockStyle.Fill
        Me.MainSplitter.Name = "MainSplitter"
        Me.MainSplitter.Size = New System.Drawing.Size(957, 790)
        Me.MainSplitter.SplitterDistance = 400
        Me.MainTabControl.Dock = System.Windows.Forms.DockStyle.Fill
        Me.MainTabControl.Name = "MainTabControl"
        Me.NextButton.Name = "NextButton"
        Me.OkButton.Name = "OkButton"
        Me.Panel01.Name = "Panel01"
        Me.Panel012.Name = "Panel012"
        Me.Panel012Alt.Name = "Panel012Alt"
        Me.Panel022.Name = "Panel022"
        Me.Panel022Alt.Name = "Panel022Alt"
        Me.Panel024.Name = "Panel024"
        Me.Panel03.Name = "Panel03"
        Me.Panel032.Name = "Panel032"
        Me.Panel032Alt.Name = "Panel032Alt"
        Me.Panel033.Name = "Panel033"
        Me.Panel04.Name = "Panel04"
        Me.Panel043.Name = "Panel043"
        Me.Panel04Alt.Name = "Panel04Alt"
        Me.Panel05.Name = "Panel05"
        Me.Panel052.Name = "Panel052"
        Me.Panel05Alt.Name = "Panel05Alt"
        Me.Panel06.Name = "Panel06"
        Me.Panel062.Name = "Panel062"
        Me.Panel07.Name = "Panel07"
        Me.Panel082.Name = "Panel082"
        Me.Panel09.Name = "Panel09"
        Me.Panel092.Name = "Panel092"
        Me.Panel103.Name = "Panel103"
        Me.Panel10Alt.Name = "Panel10Alt"
        Me.Panel112.Name = "Panel112"
        Me.Panel11Alt.Name = "Panel11Alt"
        Me.Panel122.Name = "Panel122"
        Me.Panel122Alt.Name = "Panel122Alt"
        Me.Panel12Alt.Name = "Panel12Alt"
        Me.Panel132.Name = "Panel132"
        Me.Panel14Alt.Name = "Panel14Alt"
        Me.Panel15Alt.Name = "Panel15Alt"
        Me.Panel16Alt.Name = "Panel16Alt"
        Me.Panel17Alt.Name = "Panel17Alt"
        Me.Panel18.Name = "Panel18"
        Me.Panel1Ctl.Name = "Panel1Ctl"
        Me.Panel20.Name = "Panel20"
        Me.Panel23.Name = "Panel23"
        Me.Panel31.Name = "Panel31"
        Me.Panel322.Name = "Panel322"
        Me.Panel332.Name = "Panel332"
        Me.Panel37.Name = "Panel37"
        Me.Panel3Alt.Name = "Panel3Alt"
        Me.Panel4Alt.Name = "Panel4Alt"
        Me.Panel51.Name = "Panel51"
        Me.Panel522.Name = "Panel522"
        Me.Panel62.Name = "Panel62"
        Me.Panel6Alt.Name = "Panel6Alt"
        Me.Panel72.Name = "Panel72"
        Me.Panel82.Name = "Panel82"
        Me.Panel9Alt.Name = "Panel9Alt"
        Me.PanelControl58.Name = "PanelControl58"
        Me.PanelControl68.Name = "PanelControl68"
        Me.PanelControl98.Name = "PanelControl98"
        Me.PanelCurved01.Name = "PanelCurved01"
        Me.PanelNcSlot11.Name = "PanelNcSlot11"
        Me.PanelNcSlot12.Name = "PanelNcSlot12"
        Me.PanelNcSlot13.Name = "PanelNcSlot13"
        Me.PanelNcSlot3.Name = "PanelNcSlot3"
        Me.PanelNcSlot4.Name = "PanelNcSlot4"
        Me.PanelNcSlot5.Name = "PanelNcSlot5"
        Me.PanelNcSlot6.Name = "PanelNcSlot6"
        Me.PanelNcSlot7.Name = "PanelNcSlot7"
        Me.PanelNcSlot9.Name = "PanelNcSlot9"
        Me.PanelSlot10.Name = "PanelSlot10"
        Me.PanelSlot11.Name = "PanelSlot11"
        Me.PanelSlot12.Name = "PanelSlot12"
        Me.PanelSlot13.Name = "PanelSlot13"
        Me.PanelSlot14.Name = "PanelSlot14"
        Me.PanelSlot15.Name = "PanelSlot15"
        Me.PanelSlot16.Name = "PanelSlot16"
        Me.PanelSlot17.Name = "PanelSlot17"
        Me.PanelSlot18.Name = "PanelSlot18"
        Me.PanelSlot19.Name = "PanelSlot19"
        Me.PanelSlot20.Name = "PanelSlot20"
        Me.PanelSlot21.Name = "PanelSlot21"
        Me.PanelSlot22.Name = "PanelSlot22"
        Me.PanelSlot23.Name = "PanelSlot23"
        Me.PanelSlot24.Name = "PanelSlot24"
        Me.PanelSlot25.Name = "PanelSlot25"
        Me.PanelSlot26.Name = "PanelSlot26"
        Me.PanelSlot28.Name = "PanelSlot28"
        Me.PanelSlot29.Name = "PanelSlot29"
        Me.PanelSlot30.Name = "PanelSlot30"
        Me.PanelSlot31.Name = "PanelSlot31"
        Me.PanelSlot5.Name = "PanelSlot5"
        Me.PanelSlot6.Name = "PanelSlot6"
        Me.PanelSlot7.Name = "PanelSlot7"
        Me.PanelSlot8.Name = "PanelSlot8"
        Me.PanelSlot9.Name = "PanelSlot9"
        Me.PictureBox01.Name = "PictureBox01"
        Me.PrintButton.Name = "PrintButton"
        Me.RadioButtonEight.Name = "RadioButtonEight"
        Me.RadioButtonEighteen.Name = "RadioButtonEighteen"
        Me.RadioButtonEleven.Name = "RadioButtonEleven"
        Me.RadioButtonFifteen.Name = "RadioButtonFifteen"
        Me.RadioButtonFive.Name = "RadioButtonFive"
        Me.RadioButtonFour.Name = "RadioButtonFour"
        Me.RadioButtonFourteen.Name = "RadioButtonFourteen"
        Me.RadioButtonNcSlot1.Name = "RadioButtonNcSlot1"
        Me.RadioButtonNcSlot2.Name = "RadioButtonNcSlot2"
        Me.RadioButtonNcSlot3.Name = "RadioButtonNcSlot3"
        Me.RadioButtonNcSlot4.Name = "RadioButtonNcSlot4"
        Me.RadioButtonNine.Name = "RadioButtonNine"
        Me.RadioButtonNineteen.Name = "RadioButtonNineteen"
        Me.RadioButtonOne.Name = "RadioButtonOne"
        Me.RadioButtonSeven.Name = "RadioButtonSeven"
        Me.RadioButtonSeventeen.Name = "RadioButtonSeventeen"
        Me.RadioButtonSix.Name = "RadioButtonSix"
        Me.RadioButtonSixteen.Name = "RadioButtonSixteen"
        Me.RadioButtonTen.Name = "RadioButtonTen"
        Me.RadioButtonThirteen.Name = "RadioButtonThirteen"
        Me.RadioButtonThree.Name = "RadioButtonThree"
        Me.RadioButtonTwelve.Name = "RadioButtonTwelve"
        Me.RadioButtonTwenty.Name = "RadioButtonTwenty"
        Me.RadioButtonTwentyOne.Name = "RadioButtonTwentyOne"
        Me.RadioButtonTwo.Name = "RadioButtonTwo"
        Me.RefreshButton.Name = "RefreshButton"
        Me.ResetButton.Name = "ResetButton"
        Me.SaveButton.Name = "SaveButton"
        Me.ScaleComboBox.Name = "ScaleComboBox"
        Me.ShowErrorsCheckBox.Name = "ShowErrorsCheckBox"
        Me.ShowGridCheckBox.Name = "ShowGridCheckBox"
        Me.ShowGridCheckBox2.Name = "ShowGridCheckBox2"
        Me.ShowLabelsCheckBox.Name = "ShowLabelsCheckBox"
        Me.ShowLegendCheckBox.Name = "ShowLegendCheckBox"
        Me.ShowLegendCheckBox2.Name = "ShowLegendCheckBox2"
        Me.ShowPointsCheckBox.Name = "ShowPointsCheckBox"
        Me.ShowTrendCheckBox.Name = "ShowTrendCheckBox"
        '
        'SideSplitter
        '
        Me.SideSplitter.Panel2.Controls.Add(Me.tabControlNC2)
        Me.SideSplitter.Panel2.Controls.Add(Me.TabControl1)
        Me.SideSplitter.Panel2.Controls.Add(Me.TabControlNC1)
        Me.SideSplitter.Panel2.Controls.Add(Me.MainTabControl)
        Me.SideSplitter.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SideSplitter.Name = "SideSplitter"
        Me.SideSplitter.Size = New System.Drawing.Size(957, 790)
        Me.SideSplitter.SplitterDistance = 400
        Me.Spin1.Name = "Spin1"
        Me.Spin1.Maximum = 100000
        Me.Spin1.Minimum = -100000
        Me.Spin2.Name = "Spin2"
        Me.Spin2.Maximum = 100000
        Me.Spin2.Minimum = -100000
        Me.Spin3.Name = "Spin3"
        Me.Spin3.Maximum = 100000
        Me.Spin3.Minimum = -100000
        Me.Spin4.Name = "Spin4"
        Me.Spin4.Maximum = 100000
        Me.Spin4.Minimum = -100000
        Me.Spin5.Name = "Spin5"
        Me.Spin5.Maximum = 100000
        Me.Spin5.Minimum = -100000
        Me.SpinBox01.Name = "SpinBox01"
        Me.SpinBox01.Maximum = 100000
        Me.SpinBox01.Minimum = -100000
        Me.SpinBox01Alt.Name = "SpinBox01Alt"
        Me.SpinBox01Alt.Maximum = 100000
        Me.SpinBox01Alt.Minimum = -100000
        Me.SpinBox02.Name = "SpinBox02"
        Me.SpinBox02.Maximum = 100000
        Me.SpinBox02.Minimum = -100000
        Me.SpinBox03.Name = "SpinBox03"
        Me.SpinBox03.Maximum = 100000
        Me.SpinBox03.Minimum = -100000
        Me.SpinBox04.Name = "SpinBox04"
        Me.SpinBox04.Maximum = 100000
        Me.SpinBox04.Minimum = -100000
        Me.SpinBox08.Name = "SpinBox08"
        Me.SpinBox08.Maximum = 100000
        Me.SpinBox08.Minimum = -100000
        Me.SpinBox09.Name = "SpinBox09"
        Me.SpinBox09.Maximum = 100000
        Me.SpinBox09.Minimum = -100000
        Me.SpinBox11.Name = "SpinBox11"
        Me.SpinBox11.Maximum = 100000
        Me.SpinBox11.Minimum = -100000
        Me.SpinBox12.Name = "SpinBox12"
        Me.SpinBox12.Maximum = 100000
        Me.SpinBox12.Minimum = -100000
        Me.SpinBox13.Name = "SpinBox13"
        Me.SpinBox13.Maximum = 100000
        Me.SpinBox13.Minimum = -100000
        Me.SpinBox19.Name = "SpinBox19"
        Me.SpinBox19.Maximum = 100000
        Me.SpinBox19.Minimum = -100000
        Me.SpinBox1Alt.Name = "SpinBox1Alt"
        Me.SpinBox1Alt.Maximum = 100000
        Me.SpinBox1Alt.Minimum = -100000
        Me.SpinBox23.Name = "SpinBox23"
        Me.SpinBox23.Maximum = 100000
        Me.SpinBox23.Minimum = -100000
        Me.SpinBox25.Name = "SpinBox25"
        Me.SpinBox25.Maximum = 100000
        Me.SpinBox25.Minimum = -100000
        Me.SpinBox26.Name = "SpinBox26"
        Me.SpinBox26.Maximum = 100000
        Me.SpinBox26.Minimum = -100000
        Me.SpinBox27.Name = "SpinBox27"
        Me.SpinBox27.Maximum = 100000
        Me.SpinBox27.Minimum = -100000
        Me.SpinBox2Alt.Name = "SpinBox2Alt"
        Me.SpinBox2Alt.Maximum = 100000
        Me.SpinBox2Alt.Minimum = -100000
        Me.SpinBox2Ctl.Name = "SpinBox2Ctl"
        Me.SpinBox2Ctl.Maximum = 100000
        Me.SpinBox2Ctl.Minimum = -100000
        Me.SpinBox3Alt.Name = "SpinBox3Alt"
        Me.SpinBox3Alt.Maximum = 100000
        Me.SpinBox3Alt.Minimum = -100000
        Me.SpinBox3Ctl.Name = "SpinBox3Ctl"
        Me.SpinBox3Ctl.Maximum = 100000
        Me.SpinBox3Ctl.Minimum = -100000
        Me.SpinBox4Alt.Name = "SpinBox4Alt"
        Me.SpinBox4Alt.Maximum = 100000
        Me.SpinBox4Alt.Minimum = -100000
        Me.SpinBox4Ctl.Name = "SpinBox4Ctl"
        Me.SpinBox4Ctl.Maximum = 100000
        Me.SpinBox4Ctl.Minimum = -100000
        Me.SpinBox5.Name = "SpinBox5"
        Me.SpinBox5.Maximum = 100000
        Me.SpinBox5.Minimum = -100000
        Me.SpinBox5Alt.Name = "SpinBox5Alt"
        Me.SpinBox5Alt.Maximum = 100000
        Me.SpinBox5Alt.Minimum = -100000
        Me.SpinBoxControl18.Name = "SpinBoxControl18"
        Me.SpinBoxControl18.Maximum = 100000
        Me.SpinBoxControl18.Minimum = -100000
        Me.SpinBoxControl24.Name = "SpinBoxControl24"
        Me.SpinBoxControl24.Maximum = 100000
        Me.SpinBoxControl24.Minimum = -100000
        Me.SpinBoxControl30.Name = "SpinBoxControl30"
        Me.SpinBoxControl30.Maximum = 100000
        Me.SpinBoxControl30.Minimum = -100000
        Me.SpinBoxControl34.Name = "SpinBoxControl34"
        Me.SpinBoxControl34.Maximum = 100000
        Me.SpinBoxControl34.Minimum = -100000
        Me.SpinBoxControl36.Name = "SpinBoxControl36"
        Me.SpinBoxControl36.Maximum = 100000
        Me.SpinBoxControl36.Minimum = -100000
        Me.SpinBoxControl38.Name = "SpinBoxControl38"
        Me.SpinBoxControl38.Maximum = 100000
        Me.SpinBoxControl38.Minimum = -100000
        Me.SpinBoxControl4.Name = "SpinBoxControl4"
        Me.SpinBoxControl4.Maximum = 100000
        Me.SpinBoxControl4.Minimum = -100000
        Me.SpinBoxControl40.Name = "SpinBoxControl40"
        Me.SpinBoxControl40.Maximum = 100000
        Me.SpinBoxControl40.Minimum = -100000
        Me.SpinBoxControl42.Name = "SpinBoxControl42"
        Me.SpinBoxControl42.Maximum = 100000
        Me.SpinBoxControl42.Minimum = -100000
        Me.SpinBoxControl70.Name = "SpinBoxControl70"
        Me.SpinBoxControl70.Maximum = 100000
        Me.SpinBoxControl70.Minimum = -100000
        Me.SpinBoxControl88.Name = "SpinBoxControl88"
        Me.SpinBoxControl88.Maximum = 100000
        Me.SpinBoxControl88.Minimum = -100000
        Me.SpinBoxControl92.Name = "SpinBoxControl92"
        Me.SpinBoxControl92.Maximum = 100000
        Me.SpinBoxControl92.Minimum = -100000
        Me.SpinBoxNc1.Name = "SpinBoxNc1"
        Me.SpinBoxNc1.Maximum = 100000
        Me.SpinBoxNc1.Minimum = -100000
        Me.SpinBoxNc3.Name = "SpinBoxNc3"
        Me.SpinBoxNc3.Maximum = 100000
        Me.SpinBoxNc3.Minimum = -100000
        Me.SpinBoxNc5.Name = "SpinBoxNc5"
        Me.SpinBoxNc5.Maximum = 100000
        Me.SpinBoxNc5.Minimum = -100000
        Me.SpinBoxNc7.Name = "SpinBoxNc7"
        Me.SpinBoxNc7.Maximum = 100000
        Me.SpinBoxNc7.Minimum = -100000
        Me.SpinBoxNcSlot1.Name = "SpinBoxNcSlot1"
        Me.SpinBoxNcSlot1.Maximum = 100000
        Me.SpinBoxNcSlot1.Minimum = -100000
        Me.SpinBoxNcSlot2.Name = "SpinBoxNcSlot2"
        Me.SpinBoxNcSlot2.Maximum = 100000
        Me.SpinBoxNcSlot2.Minimum = -100000
        Me.SpinBoxNcSlot3.Name = "SpinBoxNcSlot3"
        Me.SpinBoxNcSlot3.Maximum = 100000
        Me.SpinBoxNcSlot3.Minimum = -100000
        Me.SpinBoxNcSlot4.Name = "SpinBoxNcSlot4"
        Me.SpinBoxNcSlot4.Maximum = 100000
        Me.SpinBoxNcSlot4.Minimum = -100000
        Me.SpinBoxNcSlot5.Name = "SpinBoxNcSlot5"
        Me.SpinBoxNcSlot5.Maximum = 100000
        Me.SpinBoxNcSlot5.Minimum = -100000
        Me.SpinBoxOne.Name = "SpinBoxOne"
        Me.SpinBoxOne.Maximum = 100000
        Me.SpinBoxOne.Minimum = -100000
        Me.SpinBoxThree.Name = "SpinBoxThree"
        Me.SpinBoxThree.Maximum = 100000
        Me.SpinBoxThree.Minimum = -100000
        Me.SpinBoxTwo.Name = "SpinBoxTwo"
        Me.SpinBoxTwo.Maximum = 100000
        Me.SpinBoxTwo.Minimum = -100000
        Me.Split1.Name = "Split1"
        Me.Split2.Name = "Split2"
        Me.SplitButton01.Name = "SplitButton01"
        Me.SplitButton012.Name = "SplitButton012"
        Me.SplitButton01Alt.Name = "SplitButton01Alt"
        Me.SplitButton02.Name = "SplitButton02"
        Me.SplitButton10.Name = "SplitButton10"
        Me.SplitButton12.Name = "SplitButton12"
        Me.SplitButton1Alt.Name = "SplitButton1Alt"
        Me.SplitButton22.Name = "SplitButton22"
        Me.SplitButton2Alt.Name = "SplitButton2Alt"
        Me.SplitButton3.Name = "SplitButton3"
        Me.SplitButton32.Name = "SplitButton32"
        Me.SplitButton4.Name = "SplitButton4"
        Me.SplitButton5.Name = "SplitButton5"
        Me.SplitButton6.Name = "SplitButton6"
        Me.SplitButton7.Name = "SplitButton7"
        Me.SplitButton8.Name = "SplitButton8"
        Me.SplitButton9.Name = "SplitButton9"
        '
        'SplitContainer01
        '
        Me.SplitContainer01.Panel1.Controls.Add(Me.shapeContainer2)
        Me.SplitContainer01.Panel1.Controls.Add(Me.PicBox)
        Me.SplitContainer01.Panel1.Controls.Add(Me.PanelCurved_ExHide)
        Me.SplitContainer01.Panel1.Controls.Add(Me.panelCurvedExHide)
        Me.SplitContainer01.Panel1.Controls.Add(Me.PanelCurved01)
        Me.SplitContainer01.Panel1.Controls.Add(Me.PictureBox01)
        Me.SplitContainer01.Panel2.Controls.Add(Me.SplitContainer1)
        Me.SplitContainer01.Panel2.Controls.Add(Me.SplitContainer2)
        Me.SplitContainer01.Panel2.Controls.Add(Me.SplitContainer3)
        Me.SplitContainer01.Panel2.Controls.Add(Me.MainSplitter)
        Me.SplitContainer01.Panel2.Controls.Add(Me.SideSplitter)
        Me.SplitContainer01.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer01.Orientation = System.Windows.Forms.Orientation.Horizontal
        Me.SplitContainer01.Name = "SplitContainer01"
        Me.SplitContainer01.Size = New System.Drawing.Size(957, 790)
        Me.SplitContainer01.SplitterDistance = 300
        Me.StatusPanel2.Name = "StatusPanel2"
        Me.StatusUnderline.Name = "StatusUnderline"
        Me.SymbolButton.Name = "SymbolButton"
        Me.TextBox01.Name = "TextBox01"
        Me.TextBox1Ctl.Name = "TextBox1Ctl"
        Me.TextBox2Ctl.Name = "TextBox2Ctl"
        Me.TextBox3Ctl.Name = "TextBox3Ctl"
        Me.TextBoxControl102.Name = "TextBoxControl102"
        Me.TextBoxNcSlot1.Name = "TextBoxNcSlot1"
        Me.TextBoxNcSlot2.Name = "TextBoxNcSlot2"
        Me.UseLogScaleCheckBox.Name = "UseLogScaleCheckBox"
        Me.VerticalLabelSpacingSpinBox.Name = "VerticalLabelSpacingSpinBox"
        Me.VerticalLabelSpacingSpinBox.Maximum = 100000
        Me.VerticalLabelSpacingSpinBox.Minimum = -100000
        Me.VerticalLabelTitleTextBox.Name = "VerticalLabelTitleTextBox"
        Me.YAxisLine.Name = "YAxisLine"
        Me.ZoomOutButton.Name = "ZoomOutButton"
        Me.HelpButton.Name = "HelpButton"
        '
        'ScatterPlotErrorFrm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(957, 790)
        Me.Controls.Add(Me.PanelFormBack1)
        Me.Name = "ScatterPlotErrorFrm"
        Me.SplitContainer01.Panel1.ResumeLayout(False)
        Me.SplitContainer01.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer01, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer01.ResumeLayout(False)
        Me.SideSplitter.Panel1.ResumeLayout(False)
        Me.SideSplitter.Panel2.ResumeLayout(False)
        CType(Me.SideSplitter, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SideSplitter.ResumeLayout(False)
        Me.TabPage16.ResumeLayout(False)
        Me.TabPage9.ResumeLayout(False)
        Me.TabPage8.ResumeLayout(False)
        Me.TabPage4.ResumeLayout(False)
        Me.TabPage_15.ResumeLayout(False)
        Me.TabPage_14.ResumeLayout(False)
        Me.TabPage_13.ResumeLayout(False)
        Me.TabPage_11.ResumeLayout(False)
        Me.TabPage_10.ResumeLayout(False)
        Me.TabPage_7.ResumeLayout(False)
        Me.TabPage_6.ResumeLayout(False)
        Me.TabPage_2.ResumeLayout(False)
        Me.TabPage_1.ResumeLayout(False)
        Me.PanelFormBack1.ResumeLayout(False)
        Me.tabPage_12.ResumeLayout(False)
        Me.tabPage_3.ResumeLayout(False)
        Me.tabPanel5.ResumeLayout(False)
        Me.tabPage_5.ResumeLayout(False)
        Me.tabControlNC2.ResumeLayout(False)
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Menu_File, Me.MenuItem1})
        Me.Menu_File.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Menu_File_New, Me.Menu_File_Load, Me.Menu_File_Save, Me.Menu_File_OK, Me.Menu_File_Cancel})
        Me.MenuItem1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Menu_Help_Plot, Me.Menu_Help_CommonComponents})
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TMS6_1, Me.TMS6_2, Me.TMS6_3, Me.TMS6_4, Me.TMS6_5, Me.TMS6_6, Me.TMS6_7, Me.TMS6_8, Me.TMS6_9, Me.TMS6_10, Me.TMS6_11})
        Me.ContextMenuStrip2.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TSM2_1, Me.TSM2_2, Me.TSM2_3, Me.TSM2_4, Me.TSM2_5, Me.TSM2_6, Me.TSM2_7, Me.TSM2_8, Me.TSM2_9, Me.TSM2_10, Me.TSM2_11})
        Me.ResumeLayout(False)

    End Sub
End Class
End Namespace
