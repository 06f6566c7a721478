Namespace ZENDEZO
Partial Class MosaicPlotFrm
    Inherits System.Windows.Forms.Form

    Friend WithEvents FormBackPanel As RenlevoControls.PanelFormBack
    Friend WithEvents MainSplitter As System.Windows.Forms.SplitContainer
    Friend WithEvents SecondarySplitter As System.Windows.Forms.SplitContainer
    Friend WithEvents BlueBorderPanel As RenlevoControls.PanelBlueBorder
    Friend WithEvents NcPanelPrimary As RenlevoControls.PanelNC
    Friend WithEvents BlueBorderPanelSecondary As RenlevoControls.PanelBlueBorder
    Friend WithEvents NcPanelSecondary As RenlevoControls.PanelNC
    Friend WithEvents NcButtonPrimary As RenlevoControls.ButtonNC
    Friend WithEvents NcButtonSecondary As RenlevoControls.ButtonNC
    Friend WithEvents OrangeButtonPrimary As RenlevoControls.ButtonOrange
    Friend WithEvents OrangeButtonSecondary As RenlevoControls.ButtonOrange
    Friend WithEvents OrangeButtonThird As RenlevoControls.ButtonOrange
    Friend WithEvents OrangeButtonFourth As RenlevoControls.ButtonOrange
    Friend WithEvents OrangeButtonFifth As RenlevoControls.ButtonOrange
    Friend WithEvents OrangeButtonSixth As RenlevoControls.ButtonOrange
    Friend WithEvents MainTabControl As System.Windows.Forms.TabControl
    Friend WithEvents TabPagePrimary As System.Windows.Forms.TabPage
    Friend WithEvents LabelTopPanelPrimary As RenlevoControls.PanelLabelTop
    Friend WithEvents TabPageSecondary As System.Windows.Forms.TabPage
    Friend WithEvents LabelTopPanelSecondary As RenlevoControls.PanelLabelTop
    Friend WithEvents TabPageThird As System.Windows.Forms.TabPage
    Friend WithEvents LabelTopPanelThird As RenlevoControls.PanelLabelTop
    Friend WithEvents TabPageFourth As System.Windows.Forms.TabPage
    Friend WithEvents LabelTopPanelFourth As RenlevoControls.PanelLabelTop
    Friend WithEvents HelpToolTip As System.Windows.Forms.ToolTip
    Friend WithEvents BlueTopPanel As RenlevoControls.PanelBlueTop
    Friend WithEvents NcLabelPrimary As RenlevoControls.LabelNC
    Friend WithEvents NcLabelSecondary As RenlevoControls.LabelNC
    Friend WithEvents HeadingLine As RenlevoControls.HeadingLine
    Friend WithEvents HeadingUnderlinePrimary As RenlevoControls.HeadingUnderline
    Friend WithEvents HeadingUnderlineSecondary As RenlevoControls.HeadingUnderline
    Friend WithEvents NcLabelThird As RenlevoControls.LabelNC
    Friend WithEvents NcLabelFourth As RenlevoControls.LabelNC
    Friend WithEvents NcComboBoxPrimary As RenlevoControls.ComboBoxNC
    Friend WithEvents NcComboBoxSecondary As RenlevoControls.ComboBoxNC
    Friend WithEvents NcLabelFifth As RenlevoControls.LabelNC
    Friend WithEvents NcPanelThird As RenlevoControls.PanelNC
    Friend WithEvents NcCheckBoxPrimary As RenlevoControls.CheckBoxNC
    Friend WithEvents NcCheckBoxSecondary As RenlevoControls.CheckBoxNC
    Friend WithEvents NcComboBoxThird As RenlevoControls.ComboBoxNC
    Friend WithEvents NcButtonThird As RenlevoControls.ButtonNC
    Friend WithEvents NcPanelFourth As RenlevoControls.PanelNC
    Friend WithEvents NcCheckBoxThird As RenlevoControls.CheckBoxNC
    Friend WithEvents NcCheckBoxFourth As RenlevoControls.CheckBoxNC
    Friend WithEvents NcComboBoxFourth As RenlevoControls.ComboBoxNC
    Friend WithEvents NcButtonFourth As RenlevoControls.ButtonNC
    Friend WithEvents NcComboBoxFifth As RenlevoControls.ComboBoxNC
    Friend WithEvents NcButtonFifth As RenlevoControls.ButtonNC
    Friend WithEvents NcButtonSixth As RenlevoControls.ButtonNC
    Friend WithEvents NcCheckBoxFifth As RenlevoControls.CheckBoxNC
    Friend WithEvents NcCheckBoxSixth As RenlevoControls.CheckBoxNC
    Friend WithEvents SplitButton9 As RenlevoControls.SplitButton
    Friend WithEvents SplitButton30 As RenlevoControls.SplitButton
    Friend WithEvents SplitButton51 As RenlevoControls.SplitButton
    Friend WithEvents SplitButton52 As RenlevoControls.SplitButton
    Friend WithEvents SplitButton31 As RenlevoControls.SplitButton
    Friend WithEvents SplitButton As RenlevoControls.SplitButton
    Friend WithEvents SplitButton1 As RenlevoControls.SplitButton
    Friend WithEvents SplitButton6 As RenlevoControls.SplitButton
    Friend WithEvents SplitButton5 As RenlevoControls.SplitButton
    Friend WithEvents SplitButton2 As RenlevoControls.SplitButton
    Friend WithEvents SplitButton13 As RenlevoControls.SplitButton
    Friend WithEvents ColourSplitButton As RenlevoControls.SplitButton
    Friend WithEvents SplitButton8 As RenlevoControls.SplitButton
    Friend WithEvents SplitButton7 As RenlevoControls.SplitButton
    Friend WithEvents SplitButton4 As RenlevoControls.SplitButton
    Friend WithEvents SplitButton3 As RenlevoControls.SplitButton
    Friend WithEvents SplitButton12 As RenlevoControls.SplitButton
    Friend WithEvents CheckedListBox3 As System.Windows.Forms.CheckedListBox
    Friend WithEvents ScaleRadio As RenlevoControls.RadioButtonNC
    Friend WithEvents OrientationRadio As RenlevoControls.RadioButtonNC
    Friend WithEvents DodgedRadio As RenlevoControls.RadioButtonNC
    Friend WithEvents StackedRadio As RenlevoControls.RadioButtonNC
    Friend WithEvents DotRadio As RenlevoControls.RadioButtonNC
    Friend WithEvents LineRadio As RenlevoControls.RadioButtonNC
    Friend WithEvents BarRadio As RenlevoControls.RadioButtonNC
    Friend WithEvents LegendCheckBox As RenlevoControls.CheckBoxNC
    Friend WithEvents SaveButton2 As RenlevoControls.ButtonNC
    Friend WithEvents ColorCheckBox As RenlevoControls.CheckBoxNC
    Friend WithEvents CloseButton2 As RenlevoControls.ButtonNC
    Friend WithEvents LabelCheckBox2 As RenlevoControls.CheckBoxNC
    Friend WithEvents ResetButton As RenlevoControls.ButtonNC
    Friend WithEvents GridCheckBox As RenlevoControls.CheckBoxNC
    Friend WithEvents PlotButton As RenlevoControls.ButtonNC
    Friend WithEvents PlotPanel As RenlevoControls.PanelNC
    Friend WithEvents ShowLabelsCheckBox As RenlevoControls.CheckBoxNC
    Friend WithEvents MainPanel As RenlevoControls.PanelNC
    Friend WithEvents ResetButton2 As RenlevoControls.ButtonNC
    Friend WithEvents AxisCheckBox As RenlevoControls.CheckBoxNC
    Friend WithEvents HelpButton2 As RenlevoControls.ButtonNC
    Friend WithEvents VariableComboBox As RenlevoControls.ComboBoxNC
    Friend WithEvents OptionCheckBox As RenlevoControls.CheckBoxNC
    Friend WithEvents GridCheckBox2 As RenlevoControls.CheckBoxNC
    Friend WithEvents FooterPanel2 As RenlevoControls.PanelNC
    Friend WithEvents PrintButton As RenlevoControls.ButtonNC
    Friend WithEvents ExportButton As RenlevoControls.ButtonNC
    Friend WithEvents RunButton As RenlevoControls.ButtonNC
    Friend WithEvents GroupComboBox As RenlevoControls.ComboBoxNC
    Friend WithEvents LinearRadioButton As RenlevoControls.RadioButtonNC
    Friend WithEvents LogRadioButton As RenlevoControls.RadioButtonNC
    Friend WithEvents RowSpinBox As RenlevoControls.SpinBoxNC
    Friend WithEvents ColumnSpinBox As RenlevoControls.SpinBoxNC
    Friend WithEvents HeightSpin As RenlevoControls.SpinBoxNC
    Friend WithEvents WidthSpin As RenlevoControls.SpinBoxNC
    Friend WithEvents Panel74 As RenlevoControls.PanelNC
    Friend WithEvents ComboBox09 As RenlevoControls.ComboBoxNC
    Friend WithEvents Button36 As RenlevoControls.ButtonNC
    Friend WithEvents CheckBox04 As RenlevoControls.CheckBoxNC
    Friend WithEvents Panel6 As RenlevoControls.PanelNC
    Friend WithEvents ComboBox06 As RenlevoControls.ComboBoxNC
    Friend WithEvents Button02 As RenlevoControls.ButtonNC
    Friend WithEvents Button38 As RenlevoControls.ButtonNC
    Friend WithEvents CheckBox08 As RenlevoControls.CheckBoxNC
    Friend WithEvents Panel55 As RenlevoControls.PanelNC
    Friend WithEvents ComboBox05 As RenlevoControls.ComboBoxNC
    Friend WithEvents Button37 As RenlevoControls.ButtonNC
    Friend WithEvents CheckBox07 As RenlevoControls.CheckBoxNC
    Friend WithEvents Panel45 As RenlevoControls.PanelNC
    Friend WithEvents ComboBox03 As RenlevoControls.ComboBoxNC
    Friend WithEvents Button01 As RenlevoControls.ButtonNC
    Friend WithEvents Button35 As RenlevoControls.ButtonNC
    Friend WithEvents CheckBox32 As RenlevoControls.CheckBoxNC
    Friend WithEvents ComboBox32 As RenlevoControls.ComboBoxNC
    Friend WithEvents Button73 As RenlevoControls.ButtonNC
    Friend WithEvents Button62 As RenlevoControls.ButtonNC
    Friend WithEvents ComboBox23 As RenlevoControls.ComboBoxNC
    Friend WithEvents Button5 As RenlevoControls.ButtonNC
    Friend WithEvents Button44 As RenlevoControls.ButtonNC
    Friend WithEvents CheckBox1 As RenlevoControls.CheckBoxNC
    Friend WithEvents Panel93 As RenlevoControls.PanelNC
    Friend WithEvents ComboBox12 As RenlevoControls.ComboBoxNC
    Friend WithEvents Button310 As RenlevoControls.ButtonNC
    Friend WithEvents Button27 As RenlevoControls.ButtonNC
    Friend WithEvents Panel82 As RenlevoControls.PanelNC
    Friend WithEvents ComboBox54 As RenlevoControls.ComboBoxNC
    Friend WithEvents Button53 As RenlevoControls.ButtonNC
    Friend WithEvents SpinBox1 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox6 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox16 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox25 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox4 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox32 As RenlevoControls.SpinBoxNC
    Friend WithEvents Panel42 As RenlevoControls.PanelNC
    Friend WithEvents CheckBox43 As RenlevoControls.CheckBoxNC
    Friend WithEvents Panel53 As RenlevoControls.PanelNC
    Friend WithEvents ComboBox8 As RenlevoControls.ComboBoxNC
    Friend WithEvents Button23 As RenlevoControls.ButtonNC
    Friend WithEvents Button39 As RenlevoControls.ButtonNC
    Friend WithEvents Button16 As RenlevoControls.ButtonNC
    Friend WithEvents CheckBox14 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox22 As RenlevoControls.CheckBoxNC
    Friend WithEvents Panel63 As RenlevoControls.PanelNC
    Friend WithEvents SplitButton22 As RenlevoControls.SplitButton
    Friend WithEvents SpinBox23 As RenlevoControls.SpinBoxNC
    Friend WithEvents ComboBox6 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox7 As RenlevoControls.ComboBoxNC
    Friend WithEvents SpinBox7 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox63 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox53 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox44 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox34 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox9 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox11 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox42 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox52 As RenlevoControls.SpinBoxNC
    Friend WithEvents ComboBox1 As RenlevoControls.ComboBoxNC
    Friend WithEvents ApplyButton As RenlevoControls.ButtonNC
    Friend WithEvents CloseButton As RenlevoControls.ButtonNC
    Friend WithEvents CheckBox23 As RenlevoControls.CheckBoxNC
    Friend WithEvents Panel62 As RenlevoControls.PanelNC
    Friend WithEvents EleventhComboBox As RenlevoControls.ComboBoxNC
    Friend WithEvents Button472 As RenlevoControls.ButtonNC
    Friend WithEvents Button522 As RenlevoControls.ButtonNC
    Friend WithEvents ComboBox2 As RenlevoControls.ComboBoxNC
    Friend WithEvents CheckedListBox2 As System.Windows.Forms.CheckedListBox
    Friend WithEvents UndoButton As RenlevoControls.ButtonNC
    Friend WithEvents BrowseButton As RenlevoControls.ButtonNC
    Friend WithEvents CheckBox53 As RenlevoControls.CheckBoxNC
    Friend WithEvents TextBox46 As RenlevoControls.TextBoxNC
    Friend WithEvents CheckBox54 As RenlevoControls.CheckBoxNC
    Friend WithEvents Button17 As RenlevoControls.ButtonNC
    Friend WithEvents CheckBox55 As RenlevoControls.CheckBoxNC
    Friend WithEvents Button48 As RenlevoControls.ButtonNC
    Friend WithEvents CheckBox12 As RenlevoControls.CheckBoxNC
    Friend WithEvents Panel24 As RenlevoControls.PanelNC
    Friend WithEvents CheckBox6 As RenlevoControls.CheckBoxNC
    Friend WithEvents SpinBox10 As RenlevoControls.SpinBoxNC
    Friend WithEvents CheckBox13 As RenlevoControls.CheckBoxNC
    Friend WithEvents Panel7 As RenlevoControls.PanelNC
    Friend WithEvents SpinBox13 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox35 As RenlevoControls.SpinBoxNC
    Friend WithEvents TextBox1 As RenlevoControls.TextBoxNC
    Friend WithEvents Button2 As RenlevoControls.ButtonNC
    Friend WithEvents Button14 As RenlevoControls.ButtonNC
    Friend WithEvents Button25 As RenlevoControls.ButtonNC
    Friend WithEvents Button12 As RenlevoControls.ButtonNC
    Friend WithEvents ComboBox24 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox4 As RenlevoControls.ComboBoxNC
    Friend WithEvents Panel9 As RenlevoControls.PanelNC
    Friend WithEvents SpinBox22 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox3 As RenlevoControls.SpinBoxNC
    Friend WithEvents CheckedListBox1 As System.Windows.Forms.CheckedListBox
    Friend WithEvents ControlsPanel As RenlevoControls.PanelNC
    Friend WithEvents MinValueTextBox As RenlevoControls.TextBoxNC
    Friend WithEvents FillCheckBox As RenlevoControls.CheckBoxNC
    Friend WithEvents LoadButton As RenlevoControls.ButtonNC
    Friend WithEvents BorderCheckBox As RenlevoControls.CheckBoxNC
    Friend WithEvents SaveButton As RenlevoControls.ButtonNC
    Friend WithEvents ShadeCheckBox As RenlevoControls.CheckBoxNC
    Friend WithEvents GapSpinBox As RenlevoControls.SpinBoxNC
    Friend WithEvents NormalizeCheckBox As RenlevoControls.CheckBoxNC
    Friend WithEvents HeightSpinBox As RenlevoControls.SpinBoxNC
    Friend WithEvents LabelCheckBox As RenlevoControls.CheckBoxNC
    Friend WithEvents OutlineCheckBox As RenlevoControls.CheckBoxNC
    Friend WithEvents WidthSpinBox As RenlevoControls.SpinBoxNC
    Friend WithEvents SmoothCheckBox As RenlevoControls.CheckBoxNC
    Friend WithEvents ToolbarPanel As RenlevoControls.PanelNC
    Friend WithEvents TitleTextBox As RenlevoControls.TextBoxNC
    Friend WithEvents DefaultsButton As RenlevoControls.ButtonNC
    Friend WithEvents RefreshButton As RenlevoControls.ButtonNC
    Friend WithEvents Button42 As RenlevoControls.ButtonNC
    Friend WithEvents Button3 As RenlevoControls.ButtonNC
    Friend WithEvents ComboBox5 As RenlevoControls.ComboBoxNC
    Friend WithEvents SpinBox8 As RenlevoControls.SpinBoxNC
    Friend WithEvents ComboBox42 As RenlevoControls.ComboBoxNC
    Friend WithEvents CheckedListBox28 As System.Windows.Forms.CheckedListBox
    Friend WithEvents StatusPanel As RenlevoControls.PanelNC
    Friend WithEvents TextBox20 As RenlevoControls.TextBoxNC
    Friend WithEvents CheckBox26 As RenlevoControls.CheckBoxNC
    Friend WithEvents AuxButton As RenlevoControls.ButtonNC
    Friend WithEvents CheckBox24 As RenlevoControls.CheckBoxNC
    Friend WithEvents ExtraButton As RenlevoControls.ButtonNC
    Friend WithEvents CheckBox182 As RenlevoControls.CheckBoxNC
    Friend WithEvents Panel122 As RenlevoControls.PanelNC
    Friend WithEvents CheckBox10 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox8 As RenlevoControls.CheckBoxNC
    Friend WithEvents OpacitySpinBox As RenlevoControls.SpinBoxNC
    Friend WithEvents CheckBox63 As RenlevoControls.CheckBoxNC
    Friend WithEvents FilterPanel As RenlevoControls.PanelNC
    Friend WithEvents SpinBox14 As RenlevoControls.SpinBoxNC
    Friend WithEvents TextBox4 As RenlevoControls.TextBoxNC
    Friend WithEvents Button26 As RenlevoControls.ButtonNC
    Friend WithEvents HintButton As RenlevoControls.ButtonNC
    Friend WithEvents SecondComboBox As RenlevoControls.ComboBoxNC
    Friend WithEvents FirstComboBox As RenlevoControls.ComboBoxNC
    Friend WithEvents Button32 As RenlevoControls.ButtonNC
    Friend WithEvents Button4 As RenlevoControls.ButtonNC
    Friend WithEvents ComboBox15 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox22 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox34 As RenlevoControls.ComboBoxNC
    Friend WithEvents CheckBox18 As RenlevoControls.CheckBoxNC
    Friend WithEvents Panel463 As RenlevoControls.PanelNC
    Friend WithEvents ComboBox48 As RenlevoControls.ComboBoxNC
    Friend WithEvents Button49 As RenlevoControls.ButtonNC
    Friend WithEvents Button47 As RenlevoControls.ButtonNC
    Friend WithEvents CheckBox19 As RenlevoControls.CheckBoxNC
    Friend WithEvents Panel123 As RenlevoControls.PanelNC
    Friend WithEvents ComboBox14 As RenlevoControls.ComboBoxNC
    Friend WithEvents Button13 As RenlevoControls.ButtonNC
    Friend WithEvents Button342 As RenlevoControls.ButtonNC
    Friend WithEvents CheckBox29 As RenlevoControls.CheckBoxNC
    Friend WithEvents Panel32 As RenlevoControls.PanelNC
    Friend WithEvents ComboBox16 As RenlevoControls.ComboBoxNC
    Friend WithEvents Button15 As RenlevoControls.ButtonNC
    Friend WithEvents Button33 As RenlevoControls.ButtonNC
    Friend WithEvents CheckBox17 As RenlevoControls.CheckBoxNC
    Friend WithEvents Panel422 As RenlevoControls.PanelNC
    Friend WithEvents ComboBox44 As RenlevoControls.ComboBoxNC
    Friend WithEvents Button45 As RenlevoControls.ButtonNC
    Friend WithEvents Button43 As RenlevoControls.ButtonNC
    Friend WithEvents CheckBox222 As RenlevoControls.CheckBoxNC
    Friend WithEvents Panel20 As RenlevoControls.PanelNC
    Friend WithEvents CheckBox21 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox28 As RenlevoControls.CheckBoxNC
    Friend WithEvents Panel112 As RenlevoControls.PanelNC
    Friend WithEvents CheckBox27 As RenlevoControls.CheckBoxNC
    Friend WithEvents Panel10 As RenlevoControls.PanelNC
    Friend WithEvents SeventhComboBox As RenlevoControls.ComboBoxNC
    Friend WithEvents EighthComboBox As RenlevoControls.ComboBoxNC
    Friend WithEvents TenthComboBox As RenlevoControls.ComboBoxNC
    Friend WithEvents NinthComboBox As RenlevoControls.ComboBoxNC
    Friend WithEvents FourthComboBox As RenlevoControls.ComboBoxNC
    Friend WithEvents SixthComboBox As RenlevoControls.ComboBoxNC
    Friend WithEvents ThirdComboBox As RenlevoControls.ComboBoxNC
    Friend WithEvents FifthComboBox As RenlevoControls.ComboBoxNC
    Friend WithEvents CheckBox76 As RenlevoControls.CheckBoxNC
    Friend WithEvents Button482 As RenlevoControls.ButtonNC
    Friend WithEvents CheckBox62 As RenlevoControls.CheckBoxNC
    Friend WithEvents Button50 As RenlevoControls.ButtonNC
    Friend WithEvents CheckBox90 As RenlevoControls.CheckBoxNC
    Friend WithEvents Button84 As RenlevoControls.ButtonNC
    Friend WithEvents CheckBox98 As RenlevoControls.CheckBoxNC
    Friend WithEvents Button82 As RenlevoControls.ButtonNC
    Friend WithEvents Button52 As RenlevoControls.ButtonNC
    Friend WithEvents CheckBox64 As RenlevoControls.CheckBoxNC
    Friend WithEvents Panel542 As RenlevoControls.PanelNC
    Friend WithEvents CheckBox78 As RenlevoControls.CheckBoxNC
    Friend WithEvents Panel66 As RenlevoControls.PanelNC
    Friend WithEvents CheckBox106 As RenlevoControls.CheckBoxNC
    Friend WithEvents Panel92 As RenlevoControls.PanelNC
    Friend WithEvents CheckBox88 As RenlevoControls.CheckBoxNC
    Friend WithEvents Panel100 As RenlevoControls.PanelNC
    Friend WithEvents Button60 As RenlevoControls.ButtonNC
    Friend WithEvents Button72 As RenlevoControls.ButtonNC
    Friend WithEvents Button96 As RenlevoControls.ButtonNC
    Friend WithEvents Button104 As RenlevoControls.ButtonNC
    Friend WithEvents Button58 As RenlevoControls.ButtonNC
    Friend WithEvents Button70 As RenlevoControls.ButtonNC
    Friend WithEvents Button94 As RenlevoControls.ButtonNC
    Friend WithEvents Button102 As RenlevoControls.ButtonNC
    Friend WithEvents Button56 As RenlevoControls.ButtonNC
    Friend WithEvents Button68 As RenlevoControls.ButtonNC
    Friend WithEvents CheckBox44 As RenlevoControls.CheckBoxNC
    Friend WithEvents Button34 As RenlevoControls.ButtonNC
    Friend WithEvents CheckBox42 As RenlevoControls.CheckBoxNC
    Friend WithEvents Button362 As RenlevoControls.ButtonNC
    Friend WithEvents Button382 As RenlevoControls.ButtonNC
    Friend WithEvents CheckBoxNC6 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxNC5 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxNC7 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxNC8 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxNC3 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxNC1 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxNC2 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxNC4 As RenlevoControls.CheckBoxNC
    Friend WithEvents ComboBoxNC2 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBoxNC1 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBoxNC3 As RenlevoControls.ComboBoxNC
    Friend WithEvents CheckBoxNC9 As RenlevoControls.CheckBoxNC
    Friend WithEvents SplitButton10 As RenlevoControls.SplitButton
    Friend WithEvents SpinBoxNC1 As RenlevoControls.SpinBoxNC
    Friend WithEvents CheckBoxNC10 As RenlevoControls.CheckBoxNC
    Friend WithEvents SecondPanel As RenlevoControls.PanelNC
    Friend WithEvents SplitButton11 As RenlevoControls.SplitButton
    Friend WithEvents SpinBox12 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox62 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox5 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox15 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox24 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox43 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox33 As RenlevoControls.SpinBoxNC
    Friend WithEvents ButtonNC4 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonNC3 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonNC2 As RenlevoControls.ButtonNC
    Friend WithEvents CheckedListBox4 As System.Windows.Forms.CheckedListBox
    Friend WithEvents CheckedListBox5 As System.Windows.Forms.CheckedListBox
    Friend WithEvents Button132 As RenlevoControls.ButtonNC
    Friend WithEvents Button54 As RenlevoControls.ButtonNC
    Friend WithEvents TextBox11 As RenlevoControls.TextBoxNC
    Friend WithEvents TextBox7 As RenlevoControls.TextBoxNC
    Friend WithEvents TextBox9 As RenlevoControls.TextBoxNC
    Friend WithEvents TextBox5 As RenlevoControls.TextBoxNC
    Friend WithEvents Button332 As RenlevoControls.ButtonNC
    Friend WithEvents Button6 As RenlevoControls.ButtonNC
    Friend WithEvents TextBox39 As RenlevoControls.TextBoxNC
    Friend WithEvents TextBox37 As RenlevoControls.TextBoxNC
    Friend WithEvents SplitButton43 As RenlevoControls.SplitButton
    Friend WithEvents Button22 As RenlevoControls.ButtonNC
    Friend WithEvents Button7 As RenlevoControls.ButtonNC
    Friend WithEvents Button24 As RenlevoControls.ButtonNC
    Friend WithEvents TextBox25 As RenlevoControls.TextBoxNC
    Friend WithEvents TextBox27 As RenlevoControls.TextBoxNC
    Friend WithEvents TextBox26 As RenlevoControls.TextBoxNC
    Friend WithEvents SpinBox28 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox30 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox31 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox2 As RenlevoControls.SpinBoxNC
    Friend WithEvents ScaleSpinBox As RenlevoControls.SpinBoxNC
    Friend WithEvents SpacingSpin As RenlevoControls.SpinBoxNC
    Friend WithEvents MarginSpin As RenlevoControls.SpinBoxNC
    Friend WithEvents FirstButton As RenlevoControls.ButtonNC
    Friend WithEvents CurvedPanel As RenlevoControls.PanelCurvedNC
    Friend WithEvents FifthPanel As RenlevoControls.PanelNC
    Friend WithEvents ListBox1 As RenlevoControls.ListBoxNC
    Friend WithEvents ListBox2 As RenlevoControls.ListBoxNC
    Friend WithEvents Panel43 As RenlevoControls.PanelNC
    Friend WithEvents Panel34 As RenlevoControls.PanelNC
    Friend WithEvents Panel232 As RenlevoControls.PanelNC
    Friend WithEvents RadioButton13 As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioButton12 As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioButton11 As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioButton10 As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioButton9 As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioButton8 As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioButton42 As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioButton32 As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioButton2 As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioButton7 As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioButton6 As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioButton5 As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioButton4 As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioButton3 As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioButton22 As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioButton1 As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioButton14 As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioButton21 As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioButton20 As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioButton16 As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioButton15 As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioButton142 As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioButton19 As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioButton18 As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioButton17 As RenlevoControls.RadioButtonNC
    Friend WithEvents ComboBox3 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox13 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox33 As RenlevoControls.ComboBoxNC
    Friend WithEvents Worker As System.ComponentModel.BackgroundWorker
    Friend WithEvents PictureBox As System.Windows.Forms.PictureBox
    Friend WithEvents LegendPanel2 As RenlevoControls.PanelNC
    Friend WithEvents ChartPanel As RenlevoControls.PanelNC
    Friend WithEvents TitleUnderline As RenlevoControls.HeadingUnderline
    Friend WithEvents XAxisLabel2 As RenlevoControls.LabelNC
    Friend WithEvents SidePanel As RenlevoControls.PanelNC
    Friend WithEvents TitleLabel2 As RenlevoControls.LabelNC
    Friend WithEvents LegendPanel As RenlevoControls.PanelNC
    Friend WithEvents HeaderPanel As RenlevoControls.PanelNC
    Friend WithEvents InputPanel As RenlevoControls.PanelNC
    Friend WithEvents OptionsPanel As RenlevoControls.PanelNC
    Friend WithEvents DataPanel As RenlevoControls.PanelNC
    Friend WithEvents ToolbarPanel2 As RenlevoControls.PanelNC
    Friend WithEvents ResetMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Panel64 As RenlevoControls.PanelNC
    Friend WithEvents HelpButton As RenlevoControls.ButtonOrange
    Friend WithEvents TabControl As System.Windows.Forms.TabControl
    Friend WithEvents CenterLine As RenlevoControls.HeadingLine
    Friend WithEvents SplitContainer As System.Windows.Forms.SplitContainer
    Friend WithEvents SecondButton As RenlevoControls.ButtonNC
    Friend WithEvents SecondCheckBox As RenlevoControls.CheckBoxNC
    Friend WithEvents SelectCheckBox As RenlevoControls.CheckBoxNC
    Friend WithEvents TabPage26 As System.Windows.Forms.TabPage
    Friend WithEvents ChartPanel3 As RenlevoControls.PanelNC
    Friend WithEvents OrangeButton As RenlevoControls.ButtonOrange
    Friend WithEvents HelpMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ButtonOrange2 As RenlevoControls.ButtonOrange
    Friend WithEvents LeftLine As RenlevoControls.HeadingLine

    Friend Function GetComboBox09() As RenlevoControls.ComboBoxNC
        Return ComboBox09
    End Function
    Friend Function GetVariableComboBox() As RenlevoControls.ComboBoxNC
        Return VariableComboBox
    End Function
    Friend Function GetCheckedListBox2() As System.Windows.Forms.CheckedListBox
        Return CheckedListBox2
    End Function
    Friend Function GetPanel4() As RenlevoControls.PanelNC
        Return panel4
    End Function
    Friend Function GetCheckedListBox1() As System.Windows.Forms.CheckedListBox
        Return CheckedListBox1
    End Function
    Friend Function GetControlsPanel() As RenlevoControls.PanelNC
        Return ControlsPanel
    End Function
    Friend Function GetCheckedListBox28() As System.Windows.Forms.CheckedListBox
        Return CheckedListBox28
    End Function
    Friend Function GetStatusPanel() As RenlevoControls.PanelNC
        Return StatusPanel
    End Function
    Friend Function GetCheckedListBox3() As System.Windows.Forms.CheckedListBox
        Return CheckedListBox3
    End Function
    Friend Function GetPanel43() As RenlevoControls.PanelNC
        Return Panel43
    End Function
    Friend Function GetCheckedListBox4() As System.Windows.Forms.CheckedListBox
        Return CheckedListBox4
    End Function
    Friend Function GetPanel34() As RenlevoControls.PanelNC
        Return Panel34
    End Function
    Friend Function GetCheckedListBox5() As System.Windows.Forms.CheckedListBox
        Return CheckedListBox5
    End Function
    Friend Function GetPanel232() As RenlevoControls.PanelNC
        Return Panel232
    End Function
    Friend Function GetTextBox11() As RenlevoControls.TextBoxNC
        Return TextBox11
    End Function
    Friend Function GetTextBox7() As RenlevoControls.TextBoxNC
        Return TextBox7
    End Function
    Friend Function GetTextBox9() As RenlevoControls.TextBoxNC
        Return TextBox9
    End Function
    Friend Function GetTextBox5() As RenlevoControls.TextBoxNC
        Return TextBox5
    End Function
    Friend Function GetTextBox25() As RenlevoControls.TextBoxNC
        Return TextBox25
    End Function
    Friend Function GetTextBox27() As RenlevoControls.TextBoxNC
        Return TextBox27
    End Function
    Friend Function GetTextBox26() As RenlevoControls.TextBoxNC
        Return TextBox26
    End Function
    Friend Function GetTextBox39() As RenlevoControls.TextBoxNC
        Return TextBox39
    End Function
    Friend Function GetTextBox37() As RenlevoControls.TextBoxNC
        Return TextBox37
    End Function
    Friend Function GetTextBox46() As RenlevoControls.TextBoxNC
        Return TextBox46
    End Function
    Friend Function GetMinValueTextBox() As RenlevoControls.TextBoxNC
        Return MinValueTextBox
    End Function
    Friend Function GetTextBox20() As RenlevoControls.TextBoxNC
        Return TextBox20
    End Function
    Friend Function GetTextBox1() As RenlevoControls.TextBoxNC
        Return TextBox1
    End Function
    Friend Function GetTitleTextBox() As RenlevoControls.TextBoxNC
        Return TitleTextBox
    End Function
    Friend Function GetTextBox4() As RenlevoControls.TextBoxNC
        Return TextBox4
    End Function
    Friend Function GetColumnSpinBox() As RenlevoControls.SpinBoxNC
        Return ColumnSpinBox
    End Function
    Friend Function GetSpinBox28() As RenlevoControls.SpinBoxNC
        Return SpinBox28
    End Function
    Friend Function GetSpinBox30() As RenlevoControls.SpinBoxNC
        Return SpinBox30
    End Function
    Friend Function GetSpinBox31() As RenlevoControls.SpinBoxNC
        Return SpinBox31
    End Function
    Friend Function GetSpinBox14() As RenlevoControls.SpinBoxNC
        Return SpinBox14
    End Function
    Friend Function GetSpinBox35() As RenlevoControls.SpinBoxNC
        Return SpinBox35
    End Function
    Friend Function GetSpinBox10() As RenlevoControls.SpinBoxNC
        Return SpinBox10
    End Function
    Friend Function GetWidthSpinBox() As RenlevoControls.SpinBoxNC
        Return WidthSpinBox
    End Function
    Friend Function GetOpacitySpinBox() As RenlevoControls.SpinBoxNC
        Return OpacitySpinBox
    End Function
    Friend Function GetGapSpinBox() As RenlevoControls.SpinBoxNC
        Return GapSpinBox
    End Function
    Friend Function GetHeightSpinBox() As RenlevoControls.SpinBoxNC
        Return HeightSpinBox
    End Function
    Friend Function GetScaleSpinBox() As RenlevoControls.SpinBoxNC
        Return ScaleSpinBox
    End Function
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
    Friend Function GetRadioButton42() As RenlevoControls.RadioButtonNC
        Return RadioButton42
    End Function
    Friend Function GetRadioButton32() As RenlevoControls.RadioButtonNC
        Return RadioButton32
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
    Friend Function GetRadioButton4() As RenlevoControls.RadioButtonNC
        Return RadioButton4
    End Function
    Friend Function GetRadioButton3() As RenlevoControls.RadioButtonNC
        Return RadioButton3
    End Function
    Friend Function GetRadioButton22() As RenlevoControls.RadioButtonNC
        Return RadioButton22
    End Function
    Friend Function GetRadioButton1() As RenlevoControls.RadioButtonNC
        Return RadioButton1
    End Function
    Friend Function GetRadioButton14() As RenlevoControls.RadioButtonNC
        Return RadioButton14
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
    Friend Function GetRadioButton142() As RenlevoControls.RadioButtonNC
        Return RadioButton142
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
    Friend Function GetPlotPanel() As RenlevoControls.PanelNC
        Return PlotPanel
    End Function
    Friend Function GetComboBox3() As RenlevoControls.ComboBoxNC
        Return ComboBox3
    End Function
    Friend Function GetComboBox13() As RenlevoControls.ComboBoxNC
        Return ComboBox13
    End Function
    Friend Function GetComboBox33() As RenlevoControls.ComboBoxNC
        Return ComboBox33
    End Function
    Friend Function GetComboBox15() As RenlevoControls.ComboBoxNC
        Return ComboBox15
    End Function
    Friend Function GetSplitButton() As RenlevoControls.SplitButton
        Return SplitButton
    End Function
    Friend Function GetSplitButton12() As RenlevoControls.SplitButton
        Return SplitButton12
    End Function
    Friend Function GetSplitButton10() As RenlevoControls.SplitButton
        Return SplitButton10
    End Function
    Friend Function GetSplitButton11() As RenlevoControls.SplitButton
        Return SplitButton11
    End Function
    Friend Function GetSplitButton22() As RenlevoControls.SplitButton
        Return SplitButton22
    End Function
    Friend Function GetSplitButton43() As RenlevoControls.SplitButton
        Return SplitButton43
    End Function
    Friend Function GetWorker() As System.ComponentModel.BackgroundWorker
        Return Worker
    End Function
    Friend Function GetPictureBox() As System.Windows.Forms.PictureBox
        Return PictureBox
    End Function
    Friend Function GetResetButton2() As RenlevoControls.ButtonNC
        Return ResetButton2
    End Function
    Friend Function GetListBox2() As RenlevoControls.ListBoxNC
        Return ListBox2
    End Function
    Friend Function GetListBox1() As RenlevoControls.ListBoxNC
        Return ListBox1
    End Function
    Friend Function GetTabControl() As System.Windows.Forms.TabControl
        Return TabControl
    End Function
    Friend Function GetFirstButton() As RenlevoControls.ButtonNC
        Return FirstButton
    End Function
    Friend Sub SetFirstButton(value As RenlevoControls.ButtonNC)
        FirstButton = value
    End Sub
    Friend Function GetSplitContainer() As System.Windows.Forms.SplitContainer
        Return SplitContainer
    End Function
    Friend Function GetRectangleShape1() As Microsoft.VisualBasic.PowerPacks.RectangleShape
        Return RectangleShape1
    End Function

    Friend WithEvents CheckBox As RenlevoControls.CheckBoxNC

    'NOTE: The following procedure is required by the Windows Form Designer
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me._components = New System.ComponentModel.Container()
        Me.CheckBox = New RenlevoControls.CheckBoxNC()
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
        Me.tabPageNum5 = New System.Windows.Forms.TabPage()
        Me.tabPanel4 = New RenlevoControls.PanelLabelTop()
        Me.tabPageNum3 = New System.Windows.Forms.TabPage()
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
        Me._tsm23 = New System.Windows.Forms.ToolStripMenuItem()
        Me._tsm24 = New System.Windows.Forms.ToolStripMenuItem()
        Me._tsm25 = New System.Windows.Forms.ToolStripMenuItem()
        Me._tsm26 = New System.Windows.Forms.ToolStripMenuItem()
        Me._tsm27 = New System.Windows.Forms.ToolStripMenuItem()
        Me._tsm28 = New System.Windows.Forms.ToolStripMenuItem()
        Me._tsm29 = New System.Windows.Forms.ToolStripMenuItem()
        Me._tsm210 = New System.Windows.Forms.ToolStripMenuItem()
        Me._tsm211 = New System.Windows.Forms.ToolStripMenuItem()
        Me._spinLegendMarginLeft = New RenlevoControls.SpinBoxNC()
        Me._spinNumGrp1s = New RenlevoControls.SpinBoxNC()
        Me._radio5 = New RenlevoControls.RadioButtonNC()
        Me._radio14 = New RenlevoControls.RadioButtonNC()
        Me._radio9 = New RenlevoControls.RadioButtonNC()
        Me._radio4 = New RenlevoControls.RadioButtonNC()
        Me._radio18 = New RenlevoControls.RadioButtonNC()
        Me._radio13 = New RenlevoControls.RadioButtonNC()
        Me._radio8 = New RenlevoControls.RadioButtonNC()
        Me._radio21 = New RenlevoControls.RadioButtonNC()
        Me._radio20 = New RenlevoControls.RadioButtonNC()
        Me._radio19 = New RenlevoControls.RadioButtonNC()
        Me._radio3 = New RenlevoControls.RadioButtonNC()
        Me._radio2 = New RenlevoControls.RadioButtonNC()
        Me._radio1 = New RenlevoControls.RadioButtonNC()
        Me._radio17 = New RenlevoControls.RadioButtonNC()
        Me._radio16 = New RenlevoControls.RadioButtonNC()
        Me._radio15 = New RenlevoControls.RadioButtonNC()
        Me._radio12 = New RenlevoControls.RadioButtonNC()
        Me._radio11 = New RenlevoControls.RadioButtonNC()
        Me._radio10 = New RenlevoControls.RadioButtonNC()
        Me._radio7 = New RenlevoControls.RadioButtonNC()
        Me._radio6 = New RenlevoControls.RadioButtonNC()
        Me._spinGLabelSymbolSizeI = New RenlevoControls.SpinBoxNC()
        Me._btnGLabelFontI = New RenlevoControls.ButtonNC()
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
        Me.btnGLabelShift = New RenlevoControls.ButtonNC()
        Me.checkGLabelCustomLabel = New RenlevoControls.CheckBoxNC()
        Me.checkGLabelCustomFont = New RenlevoControls.CheckBoxNC()
        Me.checkGLabelCustomLayout = New RenlevoControls.CheckBoxNC()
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
        Me.checkLegendShowGroup = New RenlevoControls.CheckBoxNC()
        Me.panelNc135 = New RenlevoControls.PanelNC()
        Me.dropDownLegendDispSymRefSym = New RenlevoControls.ComboBoxNC()
        Me.labelNc66 = New RenlevoControls.LabelNC()
        Me.dropDownLegendUseSizeRefSym = New RenlevoControls.ComboBoxNC()
        Me.labelNc67 = New RenlevoControls.LabelNC()
        Me.label215 = New RenlevoControls.LabelNC()
        Me.label221 = New RenlevoControls.LabelNC()
        Me.spinSLabelSymbolSize = New RenlevoControls.SpinBoxNC()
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
        Me.spinGLabVSpace = New RenlevoControls.SpinBoxNC()
        Me.checkLegendVSpaceGroup = New RenlevoControls.CheckBoxNC()
        Me.spinLegendMargBetweenRows = New RenlevoControls.SpinBoxNC()
        Me.label174 = New RenlevoControls.LabelNC()
        Me.listBoxLegendExtraLines = New System.Windows.Forms.CheckedListBox()
        Me.listBoxGroupLegend = New System.Windows.Forms.CheckedListBox()
        Me.label177 = New RenlevoControls.LabelNC()
        Me.listBoxExtraLines = New System.Windows.Forms.CheckedListBox()
        Me.listBoxExtraSymbols = New System.Windows.Forms.CheckedListBox()
        Me.listBoxComment = New System.Windows.Forms.CheckedListBox()
        Me.panelNc72 = New RenlevoControls.PanelNC()
        Me.panelNc103 = New RenlevoControls.PanelNC()
        Me.textBoxLegendTitleGroup = New RenlevoControls.TextBoxNC()
        Me.checkLegendTitleGroup = New RenlevoControls.CheckBoxNC()
        Me.btnLegendTitleLayoutGroup = New RenlevoControls.ButtonNC()
        Me.btnLegendTitleFontGroup = New RenlevoControls.ButtonNC()
        Me.btnExtendYAxis = New RenlevoControls.ButtonNC()
        Me.btnExtendXAxis = New RenlevoControls.ButtonNC()
        Me.dropDownScaleY = New RenlevoControls.ComboBoxNC()
        Me.dropDownLogBaseY = New RenlevoControls.ComboBoxNC()
        Me.dropDownLogFormatY = New RenlevoControls.ComboBoxNC()
        Me.listBoxLegendEntryOrder = New RenlevoControls.ListBoxNC()
        Me.btnDeleteLine = New RenlevoControls.ButtonNC()
        Me.btnDeleteSymbol = New RenlevoControls.ButtonNC()
        Me.btnDeleteComment = New RenlevoControls.ButtonNC()
        Me.listBoxDrawOrder = New RenlevoControls.ListBoxNC()
        Me._menuFileNew = New System.Windows.Forms.ToolStripMenuItem()
        Me._menuFileSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me._menuFileLoad = New System.Windows.Forms.ToolStripMenuItem()
        Me._menuFileSave = New System.Windows.Forms.ToolStripMenuItem()
        Me._menuFileSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me._menuFileOk = New System.Windows.Forms.ToolStripMenuItem()
        Me._menuHelp = New System.Windows.Forms.ToolStripMenuItem()
        Me._menuHelpPlot = New System.Windows.Forms.ToolStripMenuItem()
        Me._panelHelp = New RenlevoControls.PanelNC()
        Me._menuFileCancel = New System.Windows.Forms.ToolStripMenuItem()
        Me._btnHelp = New RenlevoControls.ButtonOrange()
        Me._spinGap1 = New RenlevoControls.SpinBoxNC()
        Me._spinGap2 = New RenlevoControls.SpinBoxNC()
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
        Me.btnLegendTitleFontRefSym = New RenlevoControls.ButtonNC()
        Me.textBoxLegendTitleRefSym = New RenlevoControls.TextBoxNC()
        Me.checkLegendTitleRefSym = New RenlevoControls.CheckBoxNC()
        Me.checkLegendVSpaceRefSym = New RenlevoControls.CheckBoxNC()
        Me.checkLegendNewColRefSym = New RenlevoControls.CheckBoxNC()
        Me.spinBoxRefSymbol = New RenlevoControls.SpinBoxNC()
        Me.checkSLabelCustomSize = New RenlevoControls.CheckBoxNC()
        Me.textBoxRefSymbolLabel = New RenlevoControls.TextBoxNC()
        Me.checkSLabCustomLayout = New RenlevoControls.CheckBoxNC()
        Me.checkSLabCustomFont = New RenlevoControls.CheckBoxNC()
        Me.listBoxLegendExtraSymbols = New System.Windows.Forms.CheckedListBox()
        Me.btnLeftMinorTick = New RenlevoControls.ButtonNC()
        Me.btnRightMinorTick = New RenlevoControls.ButtonNC()
        Me.btnNumberMinorTicksY = New RenlevoControls.ButtonNC()
        Me.checkMinorTicksRight = New RenlevoControls.CheckBoxNC()
        Me.checkMinorTicksLeft = New RenlevoControls.CheckBoxNC()
        Me.btnLeftMajorTick = New RenlevoControls.ButtonNC()
        Me.btnRightMajorTick = New RenlevoControls.ButtonNC()
        Me.btnNumberMajorTicksY = New RenlevoControls.ButtonNC()
        Me.btnLeftRefLabFormat = New RenlevoControls.ButtonNC()
        Me.btnLayoutNumTickLabelLower = New RenlevoControls.ButtonNC()
        Me.btnLeftRefLabFont = New RenlevoControls.ButtonNC()
        Me.checkMajorTicksRight = New RenlevoControls.CheckBoxNC()
        Me.checkTickLabelsLeft = New RenlevoControls.CheckBoxNC()
        Me.btnRightRefLabFormat = New RenlevoControls.ButtonNC()
        Me.btnLayoutNumTickLabelUpper = New RenlevoControls.ButtonNC()
        Me.btnRightRefLabFont = New RenlevoControls.ButtonNC()
        Me.checkMajorTicksLeft = New RenlevoControls.CheckBoxNC()
        Me.checkTickLabelsRight = New RenlevoControls.CheckBoxNC()
        Me.btnBottomMajorTick = New RenlevoControls.ButtonNC()
        Me.btnTopMajorTick = New RenlevoControls.ButtonNC()
        Me.checkTickLabelsBottom = New RenlevoControls.CheckBoxNC()
        Me.checkMajorTicksTop = New RenlevoControls.CheckBoxNC()
        Me.btnLayoutGrpTickLabelUpper = New RenlevoControls.ButtonNC()
        Me.btnTopRefLabFont = New RenlevoControls.ButtonNC()
        Me.checkMajorTicksBottom = New RenlevoControls.CheckBoxNC()
        Me.btnLayoutGrpTickLabelLower = New RenlevoControls.ButtonNC()
        Me.btnBottomRefLabFont = New RenlevoControls.ButtonNC()
        Me.checkTickLabelsTop = New RenlevoControls.CheckBoxNC()
        Me.btnConnectWithinMeans = New RenlevoControls.ButtonNC()
        Me.panelNc122 = New RenlevoControls.PanelNC()
        Me.btnConnectMeans = New RenlevoControls.SplitButton()
        Me.btnConnectBetweenMeans = New RenlevoControls.ButtonNC()
        Me.checkConnectBetweenMeans = New RenlevoControls.CheckBoxNC()
        Me.btnExtendValueFormat = New RenlevoControls.SplitButton()
        Me.comboExtendFromValue = New RenlevoControls.ComboBoxNC()
        Me.panelNc52 = New RenlevoControls.PanelNC()
        Me.headingUnderline1 = New RenlevoControls.HeadingUnderline()
        Me.radioExtendFromValue = New RenlevoControls.RadioButtonNC()
        Me.radioExtendFromAxis = New RenlevoControls.RadioButtonNC()
        Me.panelNc56 = New RenlevoControls.PanelNC()
        Me.panelNc57 = New RenlevoControls.PanelNC()
        Me.labelNc18 = New RenlevoControls.LabelNC()
        Me.dropDownDataLabelPosition = New RenlevoControls.ComboBoxNC()
        Me.btnDataLabelLayout = New RenlevoControls.ButtonNC()
        Me.btnDataLabelFont = New RenlevoControls.ButtonNC()
        Me.checkDataLabels = New RenlevoControls.CheckBoxNC()
        Me.headingUnderline3 = New RenlevoControls.HeadingUnderline()
        Me.radioDotPlot = New RenlevoControls.RadioButtonNC()
        Me.radioBarChart = New RenlevoControls.RadioButtonNC()
        Me.panelBarChart = New RenlevoControls.PanelNC()
        Me.panelDotPlot = New RenlevoControls.PanelNC()
        Me.btnDataLabelFormat = New RenlevoControls.ButtonNC()
        Me.tabButton1 = New RenlevoControls.ButtonOrange()
        Me.btnLegendEntryOrderDown = New RenlevoControls.ButtonNC()
        Me.btnLegendEntryOrderUp = New RenlevoControls.ButtonNC()
        Me.btnLegendOrderDown = New RenlevoControls.ButtonNC()
        Me.btnLegendOrderUp = New RenlevoControls.ButtonNC()
        Me.panelNc81 = New RenlevoControls.PanelNC()
        Me.spinVLabVSpace = New RenlevoControls.SpinBoxNC()
        Me.spinVLabelLengthI = New RenlevoControls.SpinBoxNC()
        Me.spinVLabelWidthI = New RenlevoControls.SpinBoxNC()
        Me.btnVLabelShiftI = New RenlevoControls.ButtonNC()
        Me.btnVLabelFontI = New RenlevoControls.ButtonNC()
        Me.panelNc118 = New RenlevoControls.PanelNC()
        Me.btnLegendTitleLayoutValue = New RenlevoControls.ButtonNC()
        Me.btnLegendTitleFontValue = New RenlevoControls.ButtonNC()
        Me.textBoxLegendTitleValue = New RenlevoControls.TextBoxNC()
        Me.checkLegendTitleValue = New RenlevoControls.CheckBoxNC()
        Me.checkLegendVSpaceValue = New RenlevoControls.CheckBoxNC()
        Me.checkLegendNewColValue = New RenlevoControls.CheckBoxNC()
        Me.textBoxValueLineLabel = New RenlevoControls.TextBoxNC()
        Me.label186 = New RenlevoControls.LabelNC()
        Me.checkVLabCustomLength = New RenlevoControls.CheckBoxNC()
        Me.checkVLabCustomWidth = New RenlevoControls.CheckBoxNC()
        Me.checkVLabCustomLayout = New RenlevoControls.CheckBoxNC()
        Me.checkVLabCustomFont = New RenlevoControls.CheckBoxNC()
        Me.panelNc98 = New RenlevoControls.PanelNC()
        Me.panelNc99 = New RenlevoControls.PanelNC()
        Me.spinRLabVSpace = New RenlevoControls.SpinBoxNC()
        Me.btnSLabelShiftI = New RenlevoControls.ButtonNC()
        Me.btnSLabelFontI = New RenlevoControls.ButtonNC()
        Me.panelNc130 = New RenlevoControls.PanelNC()
        Me.btnLegendTitleLayoutRefSym = New RenlevoControls.ButtonNC()
        Me.checkShowExtendLine = New RenlevoControls.CheckBoxNC()
        Me.panelBarStyle = New RenlevoControls.PanelNC()
        Me.radioStack = New RenlevoControls.RadioButtonNC()
        Me.radioSideBySide = New RenlevoControls.RadioButtonNC()
        Me.radioOverlay = New RenlevoControls.RadioButtonNC()
        Me.menuHelpCommonComponents = New System.Windows.Forms.ToolStripMenuItem()
        Me.checkCancelInteractive = New RenlevoControls.CheckBoxNC()
        Me.spinGap4 = New RenlevoControls.SpinBoxNC()
        Me.spinGap3 = New RenlevoControls.SpinBoxNC()
        Me.spinNumGrp4s = New RenlevoControls.SpinBoxNC()
        Me.spinNumGrp3s = New RenlevoControls.SpinBoxNC()
        Me.panelNc106 = New RenlevoControls.PanelNC()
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
        Me.tabPage6 = New System.Windows.Forms.TabPage()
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
        Me.FormBackPanel = New RenlevoControls.PanelFormBack()
        Me.MainSplitter = New System.Windows.Forms.SplitContainer()
        Me.SecondarySplitter = New System.Windows.Forms.SplitContainer()
        Me.BlueBorderPanel = New RenlevoControls.PanelBlueBorder()
        Me.NcPanelPrimary = New RenlevoControls.PanelNC()
        Me.BlueBorderPanelSecondary = New RenlevoControls.PanelBlueBorder()
        Me.NcPanelSecondary = New RenlevoControls.PanelNC()
        Me.NcButtonPrimary = New RenlevoControls.ButtonNC()
        Me.NcButtonSecondary = New RenlevoControls.ButtonNC()
        Me.OrangeButtonPrimary = New RenlevoControls.ButtonOrange()
        Me.OrangeButtonSecondary = New RenlevoControls.ButtonOrange()
        Me.OrangeButtonThird = New RenlevoControls.ButtonOrange()
        Me.OrangeButtonFourth = New RenlevoControls.ButtonOrange()
        Me.OrangeButtonFifth = New RenlevoControls.ButtonOrange()
        Me.OrangeButtonSixth = New RenlevoControls.ButtonOrange()
        Me.MainTabControl = New System.Windows.Forms.TabControl()
        Me.TabPagePrimary = New System.Windows.Forms.TabPage()
        Me.LabelTopPanelPrimary = New RenlevoControls.PanelLabelTop()
        Me.TabPageSecondary = New System.Windows.Forms.TabPage()
        Me.LabelTopPanelSecondary = New RenlevoControls.PanelLabelTop()
        Me.TabPageThird = New System.Windows.Forms.TabPage()
        Me.LabelTopPanelThird = New RenlevoControls.PanelLabelTop()
        Me.TabPageFourth = New System.Windows.Forms.TabPage()
        Me.LabelTopPanelFourth = New RenlevoControls.PanelLabelTop()
        Me.HelpToolTip = New System.Windows.Forms.ToolTip(Me._components)
        Me.BlueTopPanel = New RenlevoControls.PanelBlueTop()
        Me.NcLabelPrimary = New RenlevoControls.LabelNC()
        Me.NcLabelSecondary = New RenlevoControls.LabelNC()
        Me.HeadingLine = New RenlevoControls.HeadingLine()
        Me.HeadingUnderlinePrimary = New RenlevoControls.HeadingUnderline()
        Me.HeadingUnderlineSecondary = New RenlevoControls.HeadingUnderline()
        Me.NcLabelThird = New RenlevoControls.LabelNC()
        Me.NcLabelFourth = New RenlevoControls.LabelNC()
        Me.NcComboBoxPrimary = New RenlevoControls.ComboBoxNC()
        Me.NcComboBoxSecondary = New RenlevoControls.ComboBoxNC()
        Me.NcLabelFifth = New RenlevoControls.LabelNC()
        Me.NcPanelThird = New RenlevoControls.PanelNC()
        Me.NcCheckBoxPrimary = New RenlevoControls.CheckBoxNC()
        Me.NcCheckBoxSecondary = New RenlevoControls.CheckBoxNC()
        Me.NcComboBoxThird = New RenlevoControls.ComboBoxNC()
        Me.NcButtonThird = New RenlevoControls.ButtonNC()
        Me.NcPanelFourth = New RenlevoControls.PanelNC()
        Me.NcCheckBoxThird = New RenlevoControls.CheckBoxNC()
        Me.NcCheckBoxFourth = New RenlevoControls.CheckBoxNC()
        Me.NcComboBoxFourth = New RenlevoControls.ComboBoxNC()
        Me.NcButtonFourth = New RenlevoControls.ButtonNC()
        Me.NcComboBoxFifth = New RenlevoControls.ComboBoxNC()
        Me.NcButtonFifth = New RenlevoControls.ButtonNC()
        Me.NcButtonSixth = New RenlevoControls.ButtonNC()
        Me.NcCheckBoxFifth = New RenlevoControls.CheckBoxNC()
        Me.NcCheckBoxSixth = New RenlevoControls.CheckBoxNC()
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
        Me.Label167 = New RenlevoControls.LabelNC()
        Me.Spin_NumGrp1s = New RenlevoControls.SpinBoxNC()
        Me.Label169 = New RenlevoControls.LabelNC()
        Me.Panel8 = New RenlevoControls.PanelNC()
        Me.HeadingUnderline51 = New RenlevoControls.HeadingUnderline()
        Me.TabControlNC1 = New RenlevoControls.TabControlNC()
        Me.TabPage4 = New System.Windows.Forms.TabPage()
        Me.TabPage8 = New System.Windows.Forms.TabPage()
        Me.PanelNC1 = New RenlevoControls.PanelNC()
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
        Me.Panel5 = New RenlevoControls.PanelNC()
        Me.Label179 = New RenlevoControls.LabelNC()
        Me.Label180 = New RenlevoControls.LabelNC()
        Me.Spin_GLabelSymbolSize = New RenlevoControls.SpinBoxNC()
        Me.HeadingUnderline39 = New RenlevoControls.HeadingUnderline()
        Me.Label173 = New RenlevoControls.LabelNC()
        Me.DropDown_GLabelColorSource = New RenlevoControls.ComboBoxNC()
        Me.TabPage17 = New System.Windows.Forms.TabPage()
        Me.PanelNC78 = New RenlevoControls.PanelNC()
        Me.TabPage18 = New System.Windows.Forms.TabPage()
        Me.PanelNC82 = New RenlevoControls.PanelNC()
        Me.PanelNC92 = New RenlevoControls.PanelNC()
        Me.Panel13 = New RenlevoControls.PanelNC()
        Me.Label202 = New RenlevoControls.LabelNC()
        Me.DropDown_VLabelColorSource = New RenlevoControls.ComboBoxNC()
        Me.Btn_VLabelShift = New RenlevoControls.ButtonNC()
        Me.Btn_VLabelFont = New RenlevoControls.ButtonNC()
        Me.HeadingUnderline60 = New RenlevoControls.HeadingUnderline()
        Me.Panel16 = New RenlevoControls.PanelNC()
        Me.Label208 = New RenlevoControls.LabelNC()
        Me.DropDown_SLabelColorSource = New RenlevoControls.ComboBoxNC()
        Me.Btn_SLabelShift = New RenlevoControls.ButtonNC()
        Me.Btn_SLabelFont = New RenlevoControls.ButtonNC()
        Me.HeadingUnderline63 = New RenlevoControls.HeadingUnderline()
        Me.PanelNC79 = New RenlevoControls.PanelNC()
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
        Me.Panel14 = New RenlevoControls.PanelNC()
        Me.HeadingUnderline61 = New RenlevoControls.HeadingUnderline()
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
        Me.Check_LegendShowGroup = New RenlevoControls.CheckBoxNC()
        Me.DropDown_LegendDispSymRefSym = New RenlevoControls.ComboBoxNC()
        Me.DropDown_LegendUseSizeRefSym = New RenlevoControls.ComboBoxNC()
        Me.Spin_SLabelSymbolSize = New RenlevoControls.SpinBoxNC()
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
        Me.ListBox_LegendExtraLines = New System.Windows.Forms.CheckedListBox()
        Me.ListBox_GroupLegend = New System.Windows.Forms.CheckedListBox()
        Me.ListBox_ExtraLines = New System.Windows.Forms.CheckedListBox()
        Me.ListBox_ExtraSymbols = New System.Windows.Forms.CheckedListBox()
        Me.ListBox_Comment = New System.Windows.Forms.CheckedListBox()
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
        Me.ShapeContainer2 = New Microsoft.VisualBasic.PowerPacks.ShapeContainer()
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
        Me.Spin_Gap1 = New RenlevoControls.SpinBoxNC()
        Me.Spin_Gap2 = New RenlevoControls.SpinBoxNC()
        Me.Spin_NumGrp2s = New RenlevoControls.SpinBoxNC()
        Me.LabelNC76 = New RenlevoControls.LabelNC()
        Me.LabelNC78 = New RenlevoControls.LabelNC()
        Me.Label150 = New RenlevoControls.LabelNC()
        Me.Label149 = New RenlevoControls.LabelNC()
        Me.Label14 = New RenlevoControls.LabelNC()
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
        Me.Btn_ConnectMeans = New RenlevoControls.SplitButton()
        Me.Btn_ConnectBetweenMeans = New RenlevoControls.ButtonNC()
        Me.Check_ConnectBetweenMeans = New RenlevoControls.CheckBoxNC()
        Me.Btn_ExtendValueFormat = New RenlevoControls.SplitButton()
        Me.Combo_ExtendFromValue = New RenlevoControls.ComboBoxNC()
        Me.Radio_ExtendFromValue = New RenlevoControls.RadioButtonNC()
        Me.Radio_ExtendFromAxis = New RenlevoControls.RadioButtonNC()
        Me.DropDown_DataLabelPosition = New RenlevoControls.ComboBoxNC()
        Me.Btn_DataLabelLayout = New RenlevoControls.ButtonNC()
        Me.Btn_DataLabelFont = New RenlevoControls.ButtonNC()
        Me.Check_DataLabels = New RenlevoControls.CheckBoxNC()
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
        Me.Spin_VLabVSpace = New RenlevoControls.SpinBoxNC()
        Me.Spin_VLabelLengthI = New RenlevoControls.SpinBoxNC()
        Me.Spin_VLabelWidthI = New RenlevoControls.SpinBoxNC()
        Me.Btn_VLabelShiftI = New RenlevoControls.ButtonNC()
        Me.Btn_VLabelFontI = New RenlevoControls.ButtonNC()
        Me.Btn_LegendTitleLayoutValue = New RenlevoControls.ButtonNC()
        Me.Btn_LegendTitleFontValue = New RenlevoControls.ButtonNC()
        Me.TextBox_LegendTitleValue = New RenlevoControls.TextBoxNC()
        Me.Check_LegendTitleValue = New RenlevoControls.CheckBoxNC()
        Me.Check_LegendVSpaceValue = New RenlevoControls.CheckBoxNC()
        Me.Check_LegendNewColValue = New RenlevoControls.CheckBoxNC()
        Me.TextBox_ValueLineLabel = New RenlevoControls.TextBoxNC()
        Me.Check_VLabCustomLength = New RenlevoControls.CheckBoxNC()
        Me.Check_VLabCustomWidth = New RenlevoControls.CheckBoxNC()
        Me.Check_VLabCustomLayout = New RenlevoControls.CheckBoxNC()
        Me.Check_VLabCustomFont = New RenlevoControls.CheckBoxNC()
        Me.Spin_RLabVSpace = New RenlevoControls.SpinBoxNC()
        Me.Btn_SLabelShiftI = New RenlevoControls.ButtonNC()
        Me.Btn_SLabelFontI = New RenlevoControls.ButtonNC()
        Me.Btn_LegendTitleLayoutRefSym = New RenlevoControls.ButtonNC()
        Me.Btn_LegendTitleFontRefSym = New RenlevoControls.ButtonNC()
        Me.TextBox_LegendTitleRefSym = New RenlevoControls.TextBoxNC()
        Me.Check_LegendTitleRefSym = New RenlevoControls.CheckBoxNC()
        Me.Check_LegendVSpaceRefSym = New RenlevoControls.CheckBoxNC()
        Me.Check_LegendNewColRefSym = New RenlevoControls.CheckBoxNC()
        Me.PanelNC140 = New RenlevoControls.PanelNC()
        Me.Spin_SLabelSymbolSizeI = New RenlevoControls.SpinBoxNC()
        Me.Label222 = New RenlevoControls.LabelNC()
        Me.Check_SLabelCustomSize = New RenlevoControls.CheckBoxNC()
        Me.TextBox_RefSymbolLabel = New RenlevoControls.TextBoxNC()
        Me.Label205 = New RenlevoControls.LabelNC()
        Me.Check_SLabCustomLayout = New RenlevoControls.CheckBoxNC()
        Me.Check_SLabCustomFont = New RenlevoControls.CheckBoxNC()
        Me.ListBox_LegendExtraSymbols = New System.Windows.Forms.CheckedListBox()
        Me.HeadingUnderline62 = New RenlevoControls.HeadingUnderline()
        Me.PanelNC43 = New RenlevoControls.PanelNC()
        Me.Btn_LeftMinorTick = New RenlevoControls.ButtonNC()
        Me.Btn_RightMinorTick = New RenlevoControls.ButtonNC()
        Me.Btn_NumberMinorTicksY = New RenlevoControls.ButtonNC()
        Me.HeadingUnderline20 = New RenlevoControls.HeadingUnderline()
        Me.Check_MinorTicksRight = New RenlevoControls.CheckBoxNC()
        Me.Check_MinorTicksLeft = New RenlevoControls.CheckBoxNC()
        Me.PanelNC40 = New RenlevoControls.PanelNC()
        Me.Btn_LeftMajorTick = New RenlevoControls.ButtonNC()
        Me.Btn_RightMajorTick = New RenlevoControls.ButtonNC()
        Me.Btn_NumberMajorTicksY = New RenlevoControls.ButtonNC()
        Me.PanelNC19 = New RenlevoControls.PanelNC()
        Me.Btn_LeftRefLabFormat = New RenlevoControls.ButtonNC()
        Me.Btn_LayoutNumTickLabelLower = New RenlevoControls.ButtonNC()
        Me.Btn_LeftRefLabFont = New RenlevoControls.ButtonNC()
        Me.Check_MajorTicksRight = New RenlevoControls.CheckBoxNC()
        Me.Check_TickLabelsLeft = New RenlevoControls.CheckBoxNC()
        Me.PanelNC34 = New RenlevoControls.PanelNC()
        Me.Btn_RightRefLabFormat = New RenlevoControls.ButtonNC()
        Me.Btn_LayoutNumTickLabelUpper = New RenlevoControls.ButtonNC()
        Me.Btn_RightRefLabFont = New RenlevoControls.ButtonNC()
        Me.HeadingUnderline17 = New RenlevoControls.HeadingUnderline()
        Me.Check_MajorTicksLeft = New RenlevoControls.CheckBoxNC()
        Me.Check_TickLabelsRight = New RenlevoControls.CheckBoxNC()
        Me.PanelNC10 = New RenlevoControls.PanelNC()
        Me.Btn_BottomMajorTick = New RenlevoControls.ButtonNC()
        Me.Btn_TopMajorTick = New RenlevoControls.ButtonNC()
        Me.HeadingUnderline12 = New RenlevoControls.HeadingUnderline()
        Me.Check_TickLabelsBottom = New RenlevoControls.CheckBoxNC()
        Me.Check_MajorTicksTop = New RenlevoControls.CheckBoxNC()
        Me.PanelNC35 = New RenlevoControls.PanelNC()
        Me.Btn_LayoutGrpTickLabelUpper = New RenlevoControls.ButtonNC()
        Me.Btn_TopRefLabFont = New RenlevoControls.ButtonNC()
        Me.Check_MajorTicksBottom = New RenlevoControls.CheckBoxNC()
        Me.PanelNC27 = New RenlevoControls.PanelNC()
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
        Me.Spin_Gap4 = New RenlevoControls.SpinBoxNC()
        Me.LabelNC63 = New RenlevoControls.LabelNC()
        Me.Spin_Gap3 = New RenlevoControls.SpinBoxNC()
        Me.LabelNC37 = New RenlevoControls.LabelNC()
        Me.Spin_NumGrp4s = New RenlevoControls.SpinBoxNC()
        Me.LabelNC39 = New RenlevoControls.LabelNC()
        Me.Spin_NumGrp3s = New RenlevoControls.SpinBoxNC()
        Me.LabelNC36 = New RenlevoControls.LabelNC()
        Me.spinGLabelSymbolSize = New RenlevoControls.SpinBoxNC()
        Me.dropDownGLabelColorSource = New RenlevoControls.ComboBoxNC()
        Me.dropDownVLabelColorSource = New RenlevoControls.ComboBoxNC()
        Me.btnVLabelShift = New RenlevoControls.ButtonNC()
        Me.btnVLabelFont = New RenlevoControls.ButtonNC()
        Me.dropDownSLabelColorSource = New RenlevoControls.ComboBoxNC()
        Me.btnSLabelShift = New RenlevoControls.ButtonNC()
        Me.btnSLabelFont = New RenlevoControls.ButtonNC()
        Me.spinVLabelWidth = New RenlevoControls.SpinBoxNC()
        Me.spinVLabelLength = New RenlevoControls.SpinBoxNC()
        Me.dropDownVLabelWidthSource = New RenlevoControls.ComboBoxNC()
        Me.radio25 = New RenlevoControls.RadioButtonNC()
        Me.radio24 = New RenlevoControls.RadioButtonNC()
        Me.radio23 = New RenlevoControls.RadioButtonNC()
        Me.radio22 = New RenlevoControls.RadioButtonNC()
        Me.checkLegendSymbolDisplay = New RenlevoControls.CheckBoxNC()
        Me.spinLegendSpacingAfter = New RenlevoControls.SpinBoxNC()
        Me.spinLegendSpacingBefore = New RenlevoControls.SpinBoxNC()
        Me.spinLegendMarginRight = New RenlevoControls.SpinBoxNC()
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
        Me.tabPage12 = New System.Windows.Forms.TabPage()
        Me.tabPanel9 = New RenlevoControls.PanelLabelTop()
        Me.tabButton11 = New RenlevoControls.ButtonOrange()
        Me.tabButton5 = New RenlevoControls.ButtonOrange()
        Me.tabPage13 = New System.Windows.Forms.TabPage()
        Me.tabPage14 = New System.Windows.Forms.TabPage()
        Me.tabPage15 = New System.Windows.Forms.TabPage()
        Me.tabPanel5 = New RenlevoControls.PanelLabelTop()
        Me.tabPanel1 = New RenlevoControls.PanelLabelTop()
        Me.tabPanel11 = New RenlevoControls.PanelLabelTop()
        Me.spinIntTransparency = New RenlevoControls.SpinBoxNC()
        Me.checkLegendFrame = New RenlevoControls.CheckBoxNC()
        Me.btnLegendFrame = New RenlevoControls.SplitButton()
        Me.spinLegendTransparency = New RenlevoControls.SpinBoxNC()
        Me.btnLegendFill = New RenlevoControls.SplitButton()
        Me.checkLegendFill = New RenlevoControls.CheckBoxNC()
        Me.tms61 = New System.Windows.Forms.ToolStripMenuItem()
        Me.tms62 = New System.Windows.Forms.ToolStripMenuItem()
        Me.tms63 = New System.Windows.Forms.ToolStripMenuItem()
        Me.tms64 = New System.Windows.Forms.ToolStripMenuItem()
        Me.tms65 = New System.Windows.Forms.ToolStripMenuItem()
        Me.tms66 = New System.Windows.Forms.ToolStripMenuItem()
        Me.tms67 = New System.Windows.Forms.ToolStripMenuItem()
        Me.tms68 = New System.Windows.Forms.ToolStripMenuItem()
        Me.tms69 = New System.Windows.Forms.ToolStripMenuItem()
        Me.tms610 = New System.Windows.Forms.ToolStripMenuItem()
        Me.tms611 = New System.Windows.Forms.ToolStripMenuItem()
        Me.spinLegendShiftH = New RenlevoControls.SpinBoxNC()
        Me.spinLegendShiftV = New RenlevoControls.SpinBoxNC()
        Me.spinDataWidth = New RenlevoControls.SpinBoxNC()
        Me.spinDataHeight = New RenlevoControls.SpinBoxNC()
        Me.tsm21 = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsm22 = New System.Windows.Forms.ToolStripMenuItem()
        Me.SplitButton9 = New RenlevoControls.SplitButton()
        Me.SplitButton30 = New RenlevoControls.SplitButton()
        Me.SplitButton51 = New RenlevoControls.SplitButton()
        Me.SplitButton52 = New RenlevoControls.SplitButton()
        Me.SplitButton31 = New RenlevoControls.SplitButton()
        Me.SplitButton = New RenlevoControls.SplitButton()
        Me.SplitButton1 = New RenlevoControls.SplitButton()
        Me.SplitButton6 = New RenlevoControls.SplitButton()
        Me.SplitButton5 = New RenlevoControls.SplitButton()
        Me.SplitButton2 = New RenlevoControls.SplitButton()
        Me.SplitButton13 = New RenlevoControls.SplitButton()
        Me.ColourSplitButton = New RenlevoControls.SplitButton()
        Me.SplitButton8 = New RenlevoControls.SplitButton()
        Me.SplitButton7 = New RenlevoControls.SplitButton()
        Me.SplitButton4 = New RenlevoControls.SplitButton()
        Me.SplitButton3 = New RenlevoControls.SplitButton()
        Me.SplitButton12 = New RenlevoControls.SplitButton()
        Me.CheckedListBox3 = New System.Windows.Forms.CheckedListBox()
        Me.ScaleRadio = New RenlevoControls.RadioButtonNC()
        Me.OrientationRadio = New RenlevoControls.RadioButtonNC()
        Me.DodgedRadio = New RenlevoControls.RadioButtonNC()
        Me.StackedRadio = New RenlevoControls.RadioButtonNC()
        Me.DotRadio = New RenlevoControls.RadioButtonNC()
        Me.LineRadio = New RenlevoControls.RadioButtonNC()
        Me.BarRadio = New RenlevoControls.RadioButtonNC()
        Me.LegendCheckBox = New RenlevoControls.CheckBoxNC()
        Me.SaveButton2 = New RenlevoControls.ButtonNC()
        Me.ColorCheckBox = New RenlevoControls.CheckBoxNC()
        Me.CloseButton2 = New RenlevoControls.ButtonNC()
        Me.LabelCheckBox2 = New RenlevoControls.CheckBoxNC()
        Me.ResetButton = New RenlevoControls.ButtonNC()
        Me.GridCheckBox = New RenlevoControls.CheckBoxNC()
        Me.PlotButton = New RenlevoControls.ButtonNC()
        Me.PlotPanel = New RenlevoControls.PanelNC()
        Me.ShowLabelsCheckBox = New RenlevoControls.CheckBoxNC()
        Me.MainPanel = New RenlevoControls.PanelNC()
        Me.ResetButton2 = New RenlevoControls.ButtonNC()
        Me.AxisCheckBox = New RenlevoControls.CheckBoxNC()
        Me.HelpButton2 = New RenlevoControls.ButtonNC()
        Me.VariableComboBox = New RenlevoControls.ComboBoxNC()
        Me.OptionCheckBox = New RenlevoControls.CheckBoxNC()
        Me.GridCheckBox2 = New RenlevoControls.CheckBoxNC()
        Me.FooterPanel2 = New RenlevoControls.PanelNC()
        Me.PrintButton = New RenlevoControls.ButtonNC()
        Me.ExportButton = New RenlevoControls.ButtonNC()
        Me.RunButton = New RenlevoControls.ButtonNC()
        Me.GroupComboBox = New RenlevoControls.ComboBoxNC()
        Me.LinearRadioButton = New RenlevoControls.RadioButtonNC()
        Me.LogRadioButton = New RenlevoControls.RadioButtonNC()
        Me.RowSpinBox = New RenlevoControls.SpinBoxNC()
        Me.ColumnSpinBox = New RenlevoControls.SpinBoxNC()
        Me.HeightSpin = New RenlevoControls.SpinBoxNC()
        Me.WidthSpin = New RenlevoControls.SpinBoxNC()
        Me.Panel74 = New RenlevoControls.PanelNC()
        Me.ComboBox09 = New RenlevoControls.ComboBoxNC()
        Me.Button36 = New RenlevoControls.ButtonNC()
        Me.CheckBox04 = New RenlevoControls.CheckBoxNC()
        Me.Panel6 = New RenlevoControls.PanelNC()
        Me.ComboBox06 = New RenlevoControls.ComboBoxNC()
        Me.Button02 = New RenlevoControls.ButtonNC()
        Me.Button38 = New RenlevoControls.ButtonNC()
        Me.CheckBox08 = New RenlevoControls.CheckBoxNC()
        Me.Panel55 = New RenlevoControls.PanelNC()
        Me.ComboBox05 = New RenlevoControls.ComboBoxNC()
        Me.Button37 = New RenlevoControls.ButtonNC()
        Me.CheckBox07 = New RenlevoControls.CheckBoxNC()
        Me.Panel45 = New RenlevoControls.PanelNC()
        Me.ComboBox03 = New RenlevoControls.ComboBoxNC()
        Me.Button01 = New RenlevoControls.ButtonNC()
        Me.Button35 = New RenlevoControls.ButtonNC()
        Me.CheckBox32 = New RenlevoControls.CheckBoxNC()
        Me.ComboBox32 = New RenlevoControls.ComboBoxNC()
        Me.Button73 = New RenlevoControls.ButtonNC()
        Me.Button62 = New RenlevoControls.ButtonNC()
        Me.ComboBox23 = New RenlevoControls.ComboBoxNC()
        Me.Button5 = New RenlevoControls.ButtonNC()
        Me.Button44 = New RenlevoControls.ButtonNC()
        Me.CheckBox1 = New RenlevoControls.CheckBoxNC()
        Me.Panel93 = New RenlevoControls.PanelNC()
        Me.ComboBox12 = New RenlevoControls.ComboBoxNC()
        Me.Button310 = New RenlevoControls.ButtonNC()
        Me.Button27 = New RenlevoControls.ButtonNC()
        Me.Panel82 = New RenlevoControls.PanelNC()
        Me.ComboBox54 = New RenlevoControls.ComboBoxNC()
        Me.Button53 = New RenlevoControls.ButtonNC()
        Me.SpinBox1 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox6 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox16 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox25 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox4 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox32 = New RenlevoControls.SpinBoxNC()
        Me.Panel42 = New RenlevoControls.PanelNC()
        Me.CheckBox43 = New RenlevoControls.CheckBoxNC()
        Me.Panel53 = New RenlevoControls.PanelNC()
        Me.ComboBox8 = New RenlevoControls.ComboBoxNC()
        Me.Button23 = New RenlevoControls.ButtonNC()
        Me.Button39 = New RenlevoControls.ButtonNC()
        Me.Button16 = New RenlevoControls.ButtonNC()
        Me.CheckBox14 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox22 = New RenlevoControls.CheckBoxNC()
        Me.Panel63 = New RenlevoControls.PanelNC()
        Me.SplitButton22 = New RenlevoControls.SplitButton()
        Me.SpinBox23 = New RenlevoControls.SpinBoxNC()
        Me.ComboBox6 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox7 = New RenlevoControls.ComboBoxNC()
        Me.SpinBox7 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox63 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox53 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox44 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox34 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox9 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox11 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox42 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox52 = New RenlevoControls.SpinBoxNC()
        Me.ComboBox1 = New RenlevoControls.ComboBoxNC()
        Me.ApplyButton = New RenlevoControls.ButtonNC()
        Me.CloseButton = New RenlevoControls.ButtonNC()
        Me.CheckBox23 = New RenlevoControls.CheckBoxNC()
        Me.Panel62 = New RenlevoControls.PanelNC()
        Me.EleventhComboBox = New RenlevoControls.ComboBoxNC()
        Me.Button472 = New RenlevoControls.ButtonNC()
        Me.Button522 = New RenlevoControls.ButtonNC()
        Me.ComboBox2 = New RenlevoControls.ComboBoxNC()
        Me.CheckedListBox2 = New System.Windows.Forms.CheckedListBox()
        Me.UndoButton = New RenlevoControls.ButtonNC()
        Me.BrowseButton = New RenlevoControls.ButtonNC()
        Me.CheckBox53 = New RenlevoControls.CheckBoxNC()
        Me.TextBox46 = New RenlevoControls.TextBoxNC()
        Me.CheckBox54 = New RenlevoControls.CheckBoxNC()
        Me.Button17 = New RenlevoControls.ButtonNC()
        Me.CheckBox55 = New RenlevoControls.CheckBoxNC()
        Me.Button48 = New RenlevoControls.ButtonNC()
        Me.CheckBox12 = New RenlevoControls.CheckBoxNC()
        Me.Panel24 = New RenlevoControls.PanelNC()
        Me.CheckBox6 = New RenlevoControls.CheckBoxNC()
        Me.SpinBox10 = New RenlevoControls.SpinBoxNC()
        Me.CheckBox13 = New RenlevoControls.CheckBoxNC()
        Me.Panel7 = New RenlevoControls.PanelNC()
        Me.SpinBox13 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox35 = New RenlevoControls.SpinBoxNC()
        Me.TextBox1 = New RenlevoControls.TextBoxNC()
        Me.Button2 = New RenlevoControls.ButtonNC()
        Me.Button14 = New RenlevoControls.ButtonNC()
        Me.Button25 = New RenlevoControls.ButtonNC()
        Me.Button12 = New RenlevoControls.ButtonNC()
        Me.ComboBox24 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox4 = New RenlevoControls.ComboBoxNC()
        Me.Panel9 = New RenlevoControls.PanelNC()
        Me.SpinBox22 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox3 = New RenlevoControls.SpinBoxNC()
        Me.CheckedListBox1 = New System.Windows.Forms.CheckedListBox()
        Me.ControlsPanel = New RenlevoControls.PanelNC()
        Me.MinValueTextBox = New RenlevoControls.TextBoxNC()
        Me.FillCheckBox = New RenlevoControls.CheckBoxNC()
        Me.LoadButton = New RenlevoControls.ButtonNC()
        Me.BorderCheckBox = New RenlevoControls.CheckBoxNC()
        Me.SaveButton = New RenlevoControls.ButtonNC()
        Me.ShadeCheckBox = New RenlevoControls.CheckBoxNC()
        Me.GapSpinBox = New RenlevoControls.SpinBoxNC()
        Me.NormalizeCheckBox = New RenlevoControls.CheckBoxNC()
        Me.HeightSpinBox = New RenlevoControls.SpinBoxNC()
        Me.LabelCheckBox = New RenlevoControls.CheckBoxNC()
        Me.OutlineCheckBox = New RenlevoControls.CheckBoxNC()
        Me.WidthSpinBox = New RenlevoControls.SpinBoxNC()
        Me.SmoothCheckBox = New RenlevoControls.CheckBoxNC()
        Me.ToolbarPanel = New RenlevoControls.PanelNC()
        Me.TitleTextBox = New RenlevoControls.TextBoxNC()
        Me.DefaultsButton = New RenlevoControls.ButtonNC()
        Me.RefreshButton = New RenlevoControls.ButtonNC()
        Me.Button42 = New RenlevoControls.ButtonNC()
        Me.Button3 = New RenlevoControls.ButtonNC()
        Me.ComboBox5 = New RenlevoControls.ComboBoxNC()
        Me.SpinBox8 = New RenlevoControls.SpinBoxNC()
        Me.ComboBox42 = New RenlevoControls.ComboBoxNC()
        Me.CheckedListBox28 = New System.Windows.Forms.CheckedListBox()
        Me.StatusPanel = New RenlevoControls.PanelNC()
        Me.TextBox20 = New RenlevoControls.TextBoxNC()
        Me.CheckBox26 = New RenlevoControls.CheckBoxNC()
        Me.AuxButton = New RenlevoControls.ButtonNC()
        Me.CheckBox24 = New RenlevoControls.CheckBoxNC()
        Me.ExtraButton = New RenlevoControls.ButtonNC()
        Me.CheckBox182 = New RenlevoControls.CheckBoxNC()
        Me.Panel122 = New RenlevoControls.PanelNC()
        Me.CheckBox10 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox8 = New RenlevoControls.CheckBoxNC()
        Me.OpacitySpinBox = New RenlevoControls.SpinBoxNC()
        Me.CheckBox63 = New RenlevoControls.CheckBoxNC()
        Me.FilterPanel = New RenlevoControls.PanelNC()
        Me.SpinBox14 = New RenlevoControls.SpinBoxNC()
        Me.TextBox4 = New RenlevoControls.TextBoxNC()
        Me.Button26 = New RenlevoControls.ButtonNC()
        Me.HintButton = New RenlevoControls.ButtonNC()
        Me.SecondComboBox = New RenlevoControls.ComboBoxNC()
        Me.FirstComboBox = New RenlevoControls.ComboBoxNC()
        Me.Button32 = New RenlevoControls.ButtonNC()
        Me.Button4 = New RenlevoControls.ButtonNC()
        Me.ComboBox15 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox22 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox34 = New RenlevoControls.ComboBoxNC()
        Me.CheckBox18 = New RenlevoControls.CheckBoxNC()
        Me.Panel463 = New RenlevoControls.PanelNC()
        Me.ComboBox48 = New RenlevoControls.ComboBoxNC()
        Me.Button49 = New RenlevoControls.ButtonNC()
        Me.Button47 = New RenlevoControls.ButtonNC()
        Me.CheckBox19 = New RenlevoControls.CheckBoxNC()
        Me.Panel123 = New RenlevoControls.PanelNC()
        Me.ComboBox14 = New RenlevoControls.ComboBoxNC()
        Me.Button13 = New RenlevoControls.ButtonNC()
        Me.Button342 = New RenlevoControls.ButtonNC()
        Me.CheckBox29 = New RenlevoControls.CheckBoxNC()
        Me.Panel32 = New RenlevoControls.PanelNC()
        Me.ComboBox16 = New RenlevoControls.ComboBoxNC()
        Me.Button15 = New RenlevoControls.ButtonNC()
        Me.Button33 = New RenlevoControls.ButtonNC()
        Me.CheckBox17 = New RenlevoControls.CheckBoxNC()
        Me.Panel422 = New RenlevoControls.PanelNC()
        Me.ComboBox44 = New RenlevoControls.ComboBoxNC()
        Me.Button45 = New RenlevoControls.ButtonNC()
        Me.Button43 = New RenlevoControls.ButtonNC()
        Me.CheckBox222 = New RenlevoControls.CheckBoxNC()
        Me.Panel20 = New RenlevoControls.PanelNC()
        Me.CheckBox21 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox28 = New RenlevoControls.CheckBoxNC()
        Me.Panel112 = New RenlevoControls.PanelNC()
        Me.CheckBox27 = New RenlevoControls.CheckBoxNC()
        Me.Panel10 = New RenlevoControls.PanelNC()
        Me.SeventhComboBox = New RenlevoControls.ComboBoxNC()
        Me.EighthComboBox = New RenlevoControls.ComboBoxNC()
        Me.TenthComboBox = New RenlevoControls.ComboBoxNC()
        Me.NinthComboBox = New RenlevoControls.ComboBoxNC()
        Me.FourthComboBox = New RenlevoControls.ComboBoxNC()
        Me.SixthComboBox = New RenlevoControls.ComboBoxNC()
        Me.ThirdComboBox = New RenlevoControls.ComboBoxNC()
        Me.FifthComboBox = New RenlevoControls.ComboBoxNC()
        Me.CheckBox76 = New RenlevoControls.CheckBoxNC()
        Me.Button482 = New RenlevoControls.ButtonNC()
        Me.CheckBox62 = New RenlevoControls.CheckBoxNC()
        Me.Button50 = New RenlevoControls.ButtonNC()
        Me.CheckBox90 = New RenlevoControls.CheckBoxNC()
        Me.Button84 = New RenlevoControls.ButtonNC()
        Me.CheckBox98 = New RenlevoControls.CheckBoxNC()
        Me.Button82 = New RenlevoControls.ButtonNC()
        Me.Button52 = New RenlevoControls.ButtonNC()
        Me.CheckBox64 = New RenlevoControls.CheckBoxNC()
        Me.Panel542 = New RenlevoControls.PanelNC()
        Me.CheckBox78 = New RenlevoControls.CheckBoxNC()
        Me.Panel66 = New RenlevoControls.PanelNC()
        Me.CheckBox106 = New RenlevoControls.CheckBoxNC()
        Me.Panel92 = New RenlevoControls.PanelNC()
        Me.CheckBox88 = New RenlevoControls.CheckBoxNC()
        Me.Panel100 = New RenlevoControls.PanelNC()
        Me.Button60 = New RenlevoControls.ButtonNC()
        Me.Button72 = New RenlevoControls.ButtonNC()
        Me.Button96 = New RenlevoControls.ButtonNC()
        Me.Button104 = New RenlevoControls.ButtonNC()
        Me.Button58 = New RenlevoControls.ButtonNC()
        Me.Button70 = New RenlevoControls.ButtonNC()
        Me.Button94 = New RenlevoControls.ButtonNC()
        Me.Button102 = New RenlevoControls.ButtonNC()
        Me.Button56 = New RenlevoControls.ButtonNC()
        Me.Button68 = New RenlevoControls.ButtonNC()
        Me.CheckBox44 = New RenlevoControls.CheckBoxNC()
        Me.Button34 = New RenlevoControls.ButtonNC()
        Me.CheckBox42 = New RenlevoControls.CheckBoxNC()
        Me.Button362 = New RenlevoControls.ButtonNC()
        Me.Button382 = New RenlevoControls.ButtonNC()
        Me.CheckBoxNC6 = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxNC5 = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxNC7 = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxNC8 = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxNC3 = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxNC1 = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxNC2 = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxNC4 = New RenlevoControls.CheckBoxNC()
        Me.ComboBoxNC2 = New RenlevoControls.ComboBoxNC()
        Me.ComboBoxNC1 = New RenlevoControls.ComboBoxNC()
        Me.ComboBoxNC3 = New RenlevoControls.ComboBoxNC()
        Me.CheckBoxNC9 = New RenlevoControls.CheckBoxNC()
        Me.SplitButton10 = New RenlevoControls.SplitButton()
        Me.SpinBoxNC1 = New RenlevoControls.SpinBoxNC()
        Me.CheckBoxNC10 = New RenlevoControls.CheckBoxNC()
        Me.SecondPanel = New RenlevoControls.PanelNC()
        Me.SplitButton11 = New RenlevoControls.SplitButton()
        Me.SpinBox12 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox62 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox5 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox15 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox24 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox43 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox33 = New RenlevoControls.SpinBoxNC()
        Me.ButtonNC4 = New RenlevoControls.ButtonNC()
        Me.ButtonNC3 = New RenlevoControls.ButtonNC()
        Me.ButtonNC2 = New RenlevoControls.ButtonNC()
        Me.CheckedListBox4 = New System.Windows.Forms.CheckedListBox()
        Me.CheckedListBox5 = New System.Windows.Forms.CheckedListBox()
        Me.Button132 = New RenlevoControls.ButtonNC()
        Me.Button54 = New RenlevoControls.ButtonNC()
        Me.TextBox11 = New RenlevoControls.TextBoxNC()
        Me.TextBox7 = New RenlevoControls.TextBoxNC()
        Me.TextBox9 = New RenlevoControls.TextBoxNC()
        Me.TextBox5 = New RenlevoControls.TextBoxNC()
        Me.Button332 = New RenlevoControls.ButtonNC()
        Me.Button6 = New RenlevoControls.ButtonNC()
        Me.TextBox39 = New RenlevoControls.TextBoxNC()
        Me.TextBox37 = New RenlevoControls.TextBoxNC()
        Me.SplitButton43 = New RenlevoControls.SplitButton()
        Me.Button22 = New RenlevoControls.ButtonNC()
        Me.Button7 = New RenlevoControls.ButtonNC()
        Me.Button24 = New RenlevoControls.ButtonNC()
        Me.TextBox25 = New RenlevoControls.TextBoxNC()
        Me.TextBox27 = New RenlevoControls.TextBoxNC()
        Me.TextBox26 = New RenlevoControls.TextBoxNC()
        Me.SpinBox28 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox30 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox31 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox2 = New RenlevoControls.SpinBoxNC()
        Me.ScaleSpinBox = New RenlevoControls.SpinBoxNC()
        Me.SpacingSpin = New RenlevoControls.SpinBoxNC()
        Me.MarginSpin = New RenlevoControls.SpinBoxNC()
        Me.FirstButton = New RenlevoControls.ButtonNC()
        Me.CurvedPanel = New RenlevoControls.PanelCurvedNC()
        Me.FifthPanel = New RenlevoControls.PanelNC()
        Me.ListBox1 = New RenlevoControls.ListBoxNC()
        Me.ListBox2 = New RenlevoControls.ListBoxNC()
        Me.Panel43 = New RenlevoControls.PanelNC()
        Me.Panel34 = New RenlevoControls.PanelNC()
        Me.Panel232 = New RenlevoControls.PanelNC()
        Me.RadioButton13 = New RenlevoControls.RadioButtonNC()
        Me.RadioButton12 = New RenlevoControls.RadioButtonNC()
        Me.RadioButton11 = New RenlevoControls.RadioButtonNC()
        Me.RadioButton10 = New RenlevoControls.RadioButtonNC()
        Me.RadioButton9 = New RenlevoControls.RadioButtonNC()
        Me.RadioButton8 = New RenlevoControls.RadioButtonNC()
        Me.RadioButton42 = New RenlevoControls.RadioButtonNC()
        Me.RadioButton32 = New RenlevoControls.RadioButtonNC()
        Me.RadioButton2 = New RenlevoControls.RadioButtonNC()
        Me.RadioButton7 = New RenlevoControls.RadioButtonNC()
        Me.RadioButton6 = New RenlevoControls.RadioButtonNC()
        Me.RadioButton5 = New RenlevoControls.RadioButtonNC()
        Me.RadioButton4 = New RenlevoControls.RadioButtonNC()
        Me.RadioButton3 = New RenlevoControls.RadioButtonNC()
        Me.RadioButton22 = New RenlevoControls.RadioButtonNC()
        Me.RadioButton1 = New RenlevoControls.RadioButtonNC()
        Me.RadioButton14 = New RenlevoControls.RadioButtonNC()
        Me.RadioButton21 = New RenlevoControls.RadioButtonNC()
        Me.RadioButton20 = New RenlevoControls.RadioButtonNC()
        Me.RadioButton16 = New RenlevoControls.RadioButtonNC()
        Me.RadioButton15 = New RenlevoControls.RadioButtonNC()
        Me.RadioButton142 = New RenlevoControls.RadioButtonNC()
        Me.RadioButton19 = New RenlevoControls.RadioButtonNC()
        Me.RadioButton18 = New RenlevoControls.RadioButtonNC()
        Me.RadioButton17 = New RenlevoControls.RadioButtonNC()
        Me.ComboBox3 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox13 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox33 = New RenlevoControls.ComboBoxNC()
        Me.Worker = New System.ComponentModel.BackgroundWorker()
        Me.Worker.WorkerSupportsCancellation = True
        Me.PictureBox = New RenlevoControls.PictureBoxNC()
        Me.LegendPanel2 = New RenlevoControls.PanelNC()
        Me.ChartPanel = New RenlevoControls.PanelNC()
        Me.TitleUnderline = New RenlevoControls.HeadingUnderline()
        Me.XAxisLabel2 = New RenlevoControls.LabelNC()
        Me.SidePanel = New RenlevoControls.PanelNC()
        Me.TitleLabel2 = New RenlevoControls.LabelNC()
        Me.LegendPanel = New RenlevoControls.PanelNC()
        Me.HeaderPanel = New RenlevoControls.PanelNC()
        Me.InputPanel = New RenlevoControls.PanelNC()
        Me.OptionsPanel = New RenlevoControls.PanelNC()
        Me.DataPanel = New RenlevoControls.PanelNC()
        Me.ToolbarPanel2 = New RenlevoControls.PanelNC()
        Me.ResetMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Panel64 = New RenlevoControls.PanelNC()
        Me.HelpButton = New RenlevoControls.ButtonOrange()
        Me.TabControl = New System.Windows.Forms.TabControl()
        Me.CenterLine = New RenlevoControls.HeadingLine()
        Me.SplitContainer = New System.Windows.Forms.SplitContainer()
        Me.SecondButton = New RenlevoControls.ButtonNC()
        Me.SecondCheckBox = New RenlevoControls.CheckBoxNC()
        Me.SelectCheckBox = New RenlevoControls.CheckBoxNC()
        Me.TabPage26 = New System.Windows.Forms.TabPage()
        Me.ChartPanel3 = New RenlevoControls.PanelNC()
        Me.OrangeButton = New RenlevoControls.ButtonOrange()
        Me.HelpMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ButtonOrange2 = New RenlevoControls.ButtonOrange()
        Me.LeftLine = New RenlevoControls.HeadingLine()
        Me.SuspendLayout()
        Me.CheckBox.Name = "CheckBox"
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
        Me.tabPageNum5.Name = "tabPageNum5"
        Me.tabPanel4.Name = "tabPanel4"
        Me.tabPageNum3.Name = "tabPageNum3"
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
        Me._tsm23.Name = "_tsm23"
        Me._tsm24.Name = "_tsm24"
        Me._tsm25.Name = "_tsm25"
        Me._tsm26.Name = "_tsm26"
        Me._tsm27.Name = "_tsm27"
        Me._tsm28.Name = "_tsm28"
        Me._tsm29.Name = "_tsm29"
        Me._tsm210.Name = "_tsm210"
        Me._tsm211.Name = "_tsm211"
        Me._spinLegendMarginLeft.Name = "_spinLegendMarginLeft"
        Me._spinNumGrp1s.Name = "_spinNumGrp1s"
        Me._radio5.Name = "_radio5"
        Me._radio14.Name = "_radio14"
        Me._radio9.Name = "_radio9"
        Me._radio4.Name = "_radio4"
        Me._radio18.Name = "_radio18"
        Me._radio13.Name = "_radio13"
        Me._radio8.Name = "_radio8"
        Me._radio21.Name = "_radio21"
        Me._radio20.Name = "_radio20"
        Me._radio19.Name = "_radio19"
        Me._radio3.Name = "_radio3"
        Me._radio2.Name = "_radio2"
        Me._radio1.Name = "_radio1"
        Me._radio17.Name = "_radio17"
        Me._radio16.Name = "_radio16"
        Me._radio15.Name = "_radio15"
        Me._radio12.Name = "_radio12"
        Me._radio11.Name = "_radio11"
        Me._radio10.Name = "_radio10"
        Me._radio7.Name = "_radio7"
        Me._radio6.Name = "_radio6"
        Me._spinGLabelSymbolSizeI.Name = "_spinGLabelSymbolSizeI"
        Me._btnGLabelFontI.Name = "_btnGLabelFontI"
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
        Me.btnGLabelShift.Name = "btnGLabelShift"
        Me.checkGLabelCustomLabel.Name = "checkGLabelCustomLabel"
        Me.checkGLabelCustomFont.Name = "checkGLabelCustomFont"
        Me.checkGLabelCustomLayout.Name = "checkGLabelCustomLayout"
        Me.label220.Name = "label220"
        Me.spinLegendMarginTop.Name = "spinLegendMarginTop"
        Me.panelNc136.Name = "panelNc136"
        Me.headingUnderline67.Name = "headingUnderline67"
        Me.spinLegendMarginBottom.Name = "spinLegendMarginBottom"
        Me.label229.Name = "label229"
        Me.spinLegMargInBetweenColumns.Name = "spinLegMargInBetweenColumns"
        Me.spinLegMargInBottom.Name = "spinLegMargInBottom"
        Me.spinLegMargInTop.Name = "spinLegMargInTop"
        Me.spinLegMargInRight.Name = "spinLegMargInRight"
        Me.spinLegMargInLeft.Name = "spinLegMargInLeft"
        Me.dropDownLegendVertSpacingGrp.Name = "dropDownLegendVertSpacingGrp"
        Me.labelNc64.Name = "labelNc64"
        Me.dropDownLegendUseSizeGrp.Name = "dropDownLegendUseSizeGrp"
        Me.labelNc41.Name = "labelNc41"
        Me.dropDownLegendDispSymGrp.Name = "dropDownLegendDispSymGrp"
        Me.labelNc65.Name = "labelNc65"
        Me.checkGLabelCustomSize.Name = "checkGLabelCustomSize"
        Me.panelNc137.Name = "panelNc137"
        Me.checkLegendShowGroup.Name = "checkLegendShowGroup"
        Me.panelNc135.Name = "panelNc135"
        Me.dropDownLegendDispSymRefSym.Name = "dropDownLegendDispSymRefSym"
        Me.labelNc66.Name = "labelNc66"
        Me.dropDownLegendUseSizeRefSym.Name = "dropDownLegendUseSizeRefSym"
        Me.labelNc67.Name = "labelNc67"
        Me.label215.Name = "label215"
        Me.label221.Name = "label221"
        Me.spinSLabelSymbolSize.Name = "spinSLabelSymbolSize"
        Me.label203.Name = "label203"
        Me.spinLegendMargSymText.Name = "spinLegendMargSymText"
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
        Me.spinGLabVSpace.Name = "spinGLabVSpace"
        Me.checkLegendVSpaceGroup.Name = "checkLegendVSpaceGroup"
        Me.spinLegendMargBetweenRows.Name = "spinLegendMargBetweenRows"
        Me.label174.Name = "label174"
        Me.listBoxLegendExtraLines.Name = "listBoxLegendExtraLines"
        Me.listBoxGroupLegend.Name = "listBoxGroupLegend"
        Me.label177.Name = "label177"
        Me.listBoxExtraLines.Name = "listBoxExtraLines"
        Me.listBoxExtraSymbols.Name = "listBoxExtraSymbols"
        Me.listBoxComment.Name = "listBoxComment"
        Me.panelNc72.Name = "panelNc72"
        Me.panelNc103.Name = "panelNc103"
        Me.textBoxLegendTitleGroup.Name = "textBoxLegendTitleGroup"
        Me.checkLegendTitleGroup.Name = "checkLegendTitleGroup"
        Me.btnLegendTitleLayoutGroup.Name = "btnLegendTitleLayoutGroup"
        Me.btnLegendTitleFontGroup.Name = "btnLegendTitleFontGroup"
        Me.btnExtendYAxis.Name = "btnExtendYAxis"
        Me.btnExtendXAxis.Name = "btnExtendXAxis"
        Me.dropDownScaleY.Name = "dropDownScaleY"
        Me.dropDownLogBaseY.Name = "dropDownLogBaseY"
        Me.dropDownLogFormatY.Name = "dropDownLogFormatY"
        Me.listBoxLegendEntryOrder.Name = "listBoxLegendEntryOrder"
        Me.btnDeleteLine.Name = "btnDeleteLine"
        Me.btnDeleteSymbol.Name = "btnDeleteSymbol"
        Me.btnDeleteComment.Name = "btnDeleteComment"
        Me.listBoxDrawOrder.Name = "listBoxDrawOrder"
        Me._menuFileNew.Name = "_menuFileNew"
        Me._menuFileSeparator1.Name = "_menuFileSeparator1"
        Me._menuFileLoad.Name = "_menuFileLoad"
        Me._menuFileSave.Name = "_menuFileSave"
        Me._menuFileSeparator2.Name = "_menuFileSeparator2"
        Me._menuFileOk.Name = "_menuFileOk"
        Me._menuHelp.Name = "_menuHelp"
        Me._menuHelpPlot.Name = "_menuHelpPlot"
        Me._panelHelp.Name = "_panelHelp"
        Me._menuFileCancel.Name = "_menuFileCancel"
        Me._btnHelp.Name = "_btnHelp"
        Me._spinGap1.Name = "_spinGap1"
        Me._spinGap2.Name = "_spinGap2"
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
        Me.btnLegendTitleFontRefSym.Name = "btnLegendTitleFontRefSym"
        Me.textBoxLegendTitleRefSym.Name = "textBoxLegendTitleRefSym"
        Me.checkLegendTitleRefSym.Name = "checkLegendTitleRefSym"
        Me.checkLegendVSpaceRefSym.Name = "checkLegendVSpaceRefSym"
        Me.checkLegendNewColRefSym.Name = "checkLegendNewColRefSym"
        Me.spinBoxRefSymbol.Name = "spinBoxRefSymbol"
        Me.checkSLabelCustomSize.Name = "checkSLabelCustomSize"
        Me.textBoxRefSymbolLabel.Name = "textBoxRefSymbolLabel"
        Me.checkSLabCustomLayout.Name = "checkSLabCustomLayout"
        Me.checkSLabCustomFont.Name = "checkSLabCustomFont"
        Me.listBoxLegendExtraSymbols.Name = "listBoxLegendExtraSymbols"
        Me.btnLeftMinorTick.Name = "btnLeftMinorTick"
        Me.btnRightMinorTick.Name = "btnRightMinorTick"
        Me.btnNumberMinorTicksY.Name = "btnNumberMinorTicksY"
        Me.checkMinorTicksRight.Name = "checkMinorTicksRight"
        Me.checkMinorTicksLeft.Name = "checkMinorTicksLeft"
        Me.btnLeftMajorTick.Name = "btnLeftMajorTick"
        Me.btnRightMajorTick.Name = "btnRightMajorTick"
        Me.btnNumberMajorTicksY.Name = "btnNumberMajorTicksY"
        Me.btnLeftRefLabFormat.Name = "btnLeftRefLabFormat"
        Me.btnLayoutNumTickLabelLower.Name = "btnLayoutNumTickLabelLower"
        Me.btnLeftRefLabFont.Name = "btnLeftRefLabFont"
        Me.checkMajorTicksRight.Name = "checkMajorTicksRight"
        Me.checkTickLabelsLeft.Name = "checkTickLabelsLeft"
        Me.btnRightRefLabFormat.Name = "btnRightRefLabFormat"
        Me.btnLayoutNumTickLabelUpper.Name = "btnLayoutNumTickLabelUpper"
        Me.btnRightRefLabFont.Name = "btnRightRefLabFont"
        Me.checkMajorTicksLeft.Name = "checkMajorTicksLeft"
        Me.checkTickLabelsRight.Name = "checkTickLabelsRight"
        Me.btnBottomMajorTick.Name = "btnBottomMajorTick"
        Me.btnTopMajorTick.Name = "btnTopMajorTick"
        Me.checkTickLabelsBottom.Name = "checkTickLabelsBottom"
        Me.checkMajorTicksTop.Name = "checkMajorTicksTop"
        Me.btnLayoutGrpTickLabelUpper.Name = "btnLayoutGrpTickLabelUpper"
        Me.btnTopRefLabFont.Name = "btnTopRefLabFont"
        Me.checkMajorTicksBottom.Name = "checkMajorTicksBottom"
        Me.btnLayoutGrpTickLabelLower.Name = "btnLayoutGrpTickLabelLower"
        Me.btnBottomRefLabFont.Name = "btnBottomRefLabFont"
        Me.checkTickLabelsTop.Name = "checkTickLabelsTop"
        Me.btnConnectWithinMeans.Name = "btnConnectWithinMeans"
        Me.panelNc122.Name = "panelNc122"
        Me.btnConnectMeans.Name = "btnConnectMeans"
        Me.btnConnectBetweenMeans.Name = "btnConnectBetweenMeans"
        Me.checkConnectBetweenMeans.Name = "checkConnectBetweenMeans"
        Me.btnExtendValueFormat.Name = "btnExtendValueFormat"
        Me.comboExtendFromValue.Name = "comboExtendFromValue"
        Me.panelNc52.Name = "panelNc52"
        Me.headingUnderline1.Name = "headingUnderline1"
        Me.radioExtendFromValue.Name = "radioExtendFromValue"
        Me.radioExtendFromAxis.Name = "radioExtendFromAxis"
        Me.panelNc56.Name = "panelNc56"
        Me.panelNc57.Name = "panelNc57"
        Me.labelNc18.Name = "labelNc18"
        Me.dropDownDataLabelPosition.Name = "dropDownDataLabelPosition"
        Me.btnDataLabelLayout.Name = "btnDataLabelLayout"
        Me.btnDataLabelFont.Name = "btnDataLabelFont"
        Me.checkDataLabels.Name = "checkDataLabels"
        Me.headingUnderline3.Name = "headingUnderline3"
        Me.radioDotPlot.Name = "radioDotPlot"
        Me.radioBarChart.Name = "radioBarChart"
        Me.panelBarChart.Name = "panelBarChart"
        Me.panelDotPlot.Name = "panelDotPlot"
        Me.btnDataLabelFormat.Name = "btnDataLabelFormat"
        Me.tabButton1.Name = "tabButton1"
        Me.btnLegendEntryOrderDown.Name = "btnLegendEntryOrderDown"
        Me.btnLegendEntryOrderUp.Name = "btnLegendEntryOrderUp"
        Me.btnLegendOrderDown.Name = "btnLegendOrderDown"
        Me.btnLegendOrderUp.Name = "btnLegendOrderUp"
        Me.panelNc81.Name = "panelNc81"
        Me.spinVLabVSpace.Name = "spinVLabVSpace"
        Me.spinVLabelLengthI.Name = "spinVLabelLengthI"
        Me.spinVLabelWidthI.Name = "spinVLabelWidthI"
        Me.btnVLabelShiftI.Name = "btnVLabelShiftI"
        Me.btnVLabelFontI.Name = "btnVLabelFontI"
        Me.panelNc118.Name = "panelNc118"
        Me.btnLegendTitleLayoutValue.Name = "btnLegendTitleLayoutValue"
        Me.btnLegendTitleFontValue.Name = "btnLegendTitleFontValue"
        Me.textBoxLegendTitleValue.Name = "textBoxLegendTitleValue"
        Me.checkLegendTitleValue.Name = "checkLegendTitleValue"
        Me.checkLegendVSpaceValue.Name = "checkLegendVSpaceValue"
        Me.checkLegendNewColValue.Name = "checkLegendNewColValue"
        Me.textBoxValueLineLabel.Name = "textBoxValueLineLabel"
        Me.label186.Name = "label186"
        Me.checkVLabCustomLength.Name = "checkVLabCustomLength"
        Me.checkVLabCustomWidth.Name = "checkVLabCustomWidth"
        Me.checkVLabCustomLayout.Name = "checkVLabCustomLayout"
        Me.checkVLabCustomFont.Name = "checkVLabCustomFont"
        Me.panelNc98.Name = "panelNc98"
        Me.panelNc99.Name = "panelNc99"
        Me.spinRLabVSpace.Name = "spinRLabVSpace"
        Me.btnSLabelShiftI.Name = "btnSLabelShiftI"
        Me.btnSLabelFontI.Name = "btnSLabelFontI"
        Me.panelNc130.Name = "panelNc130"
        Me.btnLegendTitleLayoutRefSym.Name = "btnLegendTitleLayoutRefSym"
        Me.checkShowExtendLine.Name = "checkShowExtendLine"
        Me.panelBarStyle.Name = "panelBarStyle"
        Me.radioStack.Name = "radioStack"
        Me.radioSideBySide.Name = "radioSideBySide"
        Me.radioOverlay.Name = "radioOverlay"
        Me.menuHelpCommonComponents.Name = "menuHelpCommonComponents"
        Me.checkCancelInteractive.Name = "checkCancelInteractive"
        Me.spinGap4.Name = "spinGap4"
        Me.spinGap3.Name = "spinGap3"
        Me.spinNumGrp4s.Name = "spinNumGrp4s"
        Me.spinNumGrp3s.Name = "spinNumGrp3s"
        Me.panelNc106.Name = "panelNc106"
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
        Me.tabPage6.Name = "tabPage6"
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
        Me.FormBackPanel.Name = "FormBackPanel"
        Me.MainSplitter.Name = "MainSplitter"
        Me.MainSplitter.Size = New System.Drawing.Size(1200, 900)
        Me.SecondarySplitter.Name = "SecondarySplitter"
        Me.SecondarySplitter.Size = New System.Drawing.Size(1200, 900)
        Me.BlueBorderPanel.Name = "BlueBorderPanel"
        Me.NcPanelPrimary.Name = "NcPanelPrimary"
        Me.BlueBorderPanelSecondary.Name = "BlueBorderPanelSecondary"
        Me.NcPanelSecondary.Name = "NcPanelSecondary"
        Me.NcButtonPrimary.Name = "NcButtonPrimary"
        Me.NcButtonSecondary.Name = "NcButtonSecondary"
        Me.OrangeButtonPrimary.Name = "OrangeButtonPrimary"
        Me.OrangeButtonSecondary.Name = "OrangeButtonSecondary"
        Me.OrangeButtonThird.Name = "OrangeButtonThird"
        Me.OrangeButtonFourth.Name = "OrangeButtonFourth"
        Me.OrangeButtonFifth.Name = "OrangeButtonFifth"
        Me.OrangeButtonSixth.Name = "OrangeButtonSixth"
        Me.MainTabControl.Name = "MainTabControl"
        Me.TabPagePrimary.Name = "TabPagePrimary"
        Me.LabelTopPanelPrimary.Name = "LabelTopPanelPrimary"
        Me.TabPageSecondary.Name = "TabPageSecondary"
        Me.LabelTopPanelSecondary.Name = "LabelTopPanelSecondary"
        Me.TabPageThird.Name = "TabPageThird"
        Me.LabelTopPanelThird.Name = "LabelTopPanelThird"
        Me.TabPageFourth.Name = "TabPageFourth"
        Me.LabelTopPanelFourth.Name = "LabelTopPanelFourth"
        Me.BlueTopPanel.Name = "BlueTopPanel"
        Me.NcLabelPrimary.Name = "NcLabelPrimary"
        Me.NcLabelSecondary.Name = "NcLabelSecondary"
        Me.HeadingLine.Name = "HeadingLine"
        Me.HeadingUnderlinePrimary.Name = "HeadingUnderlinePrimary"
        Me.HeadingUnderlineSecondary.Name = "HeadingUnderlineSecondary"
        Me.NcLabelThird.Name = "NcLabelThird"
        Me.NcLabelFourth.Name = "NcLabelFourth"
        Me.NcComboBoxPrimary.Name = "NcComboBoxPrimary"
        Me.NcComboBoxSecondary.Name = "NcComboBoxSecondary"
        Me.NcLabelFifth.Name = "NcLabelFifth"
        Me.NcPanelThird.Name = "NcPanelThird"
        Me.NcCheckBoxPrimary.Name = "NcCheckBoxPrimary"
        Me.NcCheckBoxSecondary.Name = "NcCheckBoxSecondary"
        Me.NcComboBoxThird.Name = "NcComboBoxThird"
        Me.NcButtonThird.Name = "NcButtonThird"
        Me.NcPanelFourth.Name = "NcPanelFourth"
        Me.NcCheckBoxThird.Name = "NcCheckBoxThird"
        Me.NcCheckBoxFourth.Name = "NcCheckBoxFourth"
        Me.NcComboBoxFourth.Name = "NcComboBoxFourth"
        Me.NcButtonFourth.Name = "NcButtonFourth"
        Me.NcComboBoxFifth.Name = "NcComboBoxFifth"
        Me.NcButtonFifth.Name = "NcButtonFifth"
        Me.NcButtonSixth.Name = "NcButtonSixth"
        Me.NcCheckBoxFifth.Name = "NcCheckBoxFifth"
        Me.NcCheckBoxSixth.Name = "NcCheckBoxSixth"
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
        Me.Label167.Name = "Label167"
        Me.Spin_NumGrp1s.Name = "Spin_NumGrp1s"
        Me.Label169.Name = "Label169"
        Me.Panel8.Name = "Panel8"
        Me.HeadingUnderline51.Name = "HeadingUnderline51"
        Me.TabControlNC1.Name = "TabControlNC1"
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage8.Name = "TabPage8"
        Me.PanelNC1.Name = "PanelNC1"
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
        Me.Panel5.Name = "Panel5"
        Me.Label179.Name = "Label179"
        Me.Label180.Name = "Label180"
        Me.Spin_GLabelSymbolSize.Name = "Spin_GLabelSymbolSize"
        Me.HeadingUnderline39.Name = "HeadingUnderline39"
        Me.Label173.Name = "Label173"
        Me.DropDown_GLabelColorSource.Name = "DropDown_GLabelColorSource"
        Me.TabPage17.Name = "TabPage17"
        Me.PanelNC78.Name = "PanelNC78"
        Me.TabPage18.Name = "TabPage18"
        Me.PanelNC82.Name = "PanelNC82"
        Me.PanelNC92.Name = "PanelNC92"
        Me.Panel13.Name = "Panel13"
        Me.Label202.Name = "Label202"
        Me.DropDown_VLabelColorSource.Name = "DropDown_VLabelColorSource"
        Me.Btn_VLabelShift.Name = "Btn_VLabelShift"
        Me.Btn_VLabelFont.Name = "Btn_VLabelFont"
        Me.HeadingUnderline60.Name = "HeadingUnderline60"
        Me.Panel16.Name = "Panel16"
        Me.Label208.Name = "Label208"
        Me.DropDown_SLabelColorSource.Name = "DropDown_SLabelColorSource"
        Me.Btn_SLabelShift.Name = "Btn_SLabelShift"
        Me.Btn_SLabelFont.Name = "Btn_SLabelFont"
        Me.HeadingUnderline63.Name = "HeadingUnderline63"
        Me.PanelNC79.Name = "PanelNC79"
        Me.HeadingUnderline58.Name = "HeadingUnderline58"
        Me.Panel11.Name = "Panel11"
        Me.PanelNC96.Name = "PanelNC96"
        Me.Spin_VLabelWidth.Name = "Spin_VLabelWidth"
        Me.Label192.Name = "Label192"
        Me.Spin_VLabelLength.Name = "Spin_VLabelLength"
        Me.Label193.Name = "Label193"
        Me.LabelNC54.Name = "LabelNC54"
        Me.DropDown_VLabelWidthSource.Name = "DropDown_VLabelWidthSource"
        Me.HeadingUnderline59.Name = "HeadingUnderline59"
        Me.Panel14.Name = "Panel14"
        Me.HeadingUnderline61.Name = "HeadingUnderline61"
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
        Me.Spin_LegendMarginTop.Name = "Spin_LegendMarginTop"
        Me.Spin_LegendMarginBottom.Name = "Spin_LegendMarginBottom"
        Me.Spin_LegMargInBetweenColumns.Name = "Spin_LegMargInBetweenColumns"
        Me.Spin_LegMargInBottom.Name = "Spin_LegMargInBottom"
        Me.Spin_LegMargInTop.Name = "Spin_LegMargInTop"
        Me.Spin_LegMargInRight.Name = "Spin_LegMargInRight"
        Me.Spin_LegMargInLeft.Name = "Spin_LegMargInLeft"
        Me.DropDown_LegendVertSpacingGrp.Name = "DropDown_LegendVertSpacingGrp"
        Me.DropDown_LegendUseSizeGrp.Name = "DropDown_LegendUseSizeGrp"
        Me.DropDown_LegendDispSymGrp.Name = "DropDown_LegendDispSymGrp"
        Me.Check_GLabelCustomSize.Name = "Check_GLabelCustomSize"
        Me.Check_LegendShowGroup.Name = "Check_LegendShowGroup"
        Me.DropDown_LegendDispSymRefSym.Name = "DropDown_LegendDispSymRefSym"
        Me.DropDown_LegendUseSizeRefSym.Name = "DropDown_LegendUseSizeRefSym"
        Me.Spin_SLabelSymbolSize.Name = "Spin_SLabelSymbolSize"
        Me.Spin_LegendMargSymText.Name = "Spin_LegendMargSymText"
        Me.DropDown_NumLegendColumns.Name = "DropDown_NumLegendColumns"
        Me.DropDown_LegendEntryOrder.Name = "DropDown_LegendEntryOrder"
        Me.Check_LegendNewColGroup.Name = "Check_LegendNewColGroup"
        Me.Check_LegendShowTitle2.Name = "Check_LegendShowTitle2"
        Me.Btn_Legend2Shift.Name = "Btn_Legend2Shift"
        Me.Combo_Legend2.Name = "Combo_Legend2"
        Me.Btn_Legend2Font.Name = "Btn_Legend2Font"
        Me.Check_LegendShowTitle.Name = "Check_LegendShowTitle"
        Me.Spin_GLabVSpace.Name = "Spin_GLabVSpace"
        Me.Check_LegendVSpaceGroup.Name = "Check_LegendVSpaceGroup"
        Me.Spin_LegendMargBetweenRows.Name = "Spin_LegendMargBetweenRows"
        Me.ListBox_LegendExtraLines.Name = "ListBox_LegendExtraLines"
        Me.ListBox_GroupLegend.Name = "ListBox_GroupLegend"
        Me.ListBox_ExtraLines.Name = "ListBox_ExtraLines"
        Me.ListBox_ExtraSymbols.Name = "ListBox_ExtraSymbols"
        Me.ListBox_Comment.Name = "ListBox_Comment"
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
        Me.ShapeContainer2.Name = "ShapeContainer2"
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
        Me.Spin_Gap1.Name = "Spin_Gap1"
        Me.Spin_Gap2.Name = "Spin_Gap2"
        Me.Spin_NumGrp2s.Name = "Spin_NumGrp2s"
        Me.LabelNC76.Name = "LabelNC76"
        Me.LabelNC78.Name = "LabelNC78"
        Me.Label150.Name = "Label150"
        Me.Label149.Name = "Label149"
        Me.Label14.Name = "Label14"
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
        Me.Btn_ConnectMeans.Name = "Btn_ConnectMeans"
        Me.Btn_ConnectBetweenMeans.Name = "Btn_ConnectBetweenMeans"
        Me.Check_ConnectBetweenMeans.Name = "Check_ConnectBetweenMeans"
        Me.Btn_ExtendValueFormat.Name = "Btn_ExtendValueFormat"
        Me.Combo_ExtendFromValue.Name = "Combo_ExtendFromValue"
        Me.Radio_ExtendFromValue.Name = "Radio_ExtendFromValue"
        Me.Radio_ExtendFromAxis.Name = "Radio_ExtendFromAxis"
        Me.DropDown_DataLabelPosition.Name = "DropDown_DataLabelPosition"
        Me.Btn_DataLabelLayout.Name = "Btn_DataLabelLayout"
        Me.Btn_DataLabelFont.Name = "Btn_DataLabelFont"
        Me.Check_DataLabels.Name = "Check_DataLabels"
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
        Me.Spin_VLabVSpace.Name = "Spin_VLabVSpace"
        Me.Spin_VLabelLengthI.Name = "Spin_VLabelLengthI"
        Me.Spin_VLabelWidthI.Name = "Spin_VLabelWidthI"
        Me.Btn_VLabelShiftI.Name = "Btn_VLabelShiftI"
        Me.Btn_VLabelFontI.Name = "Btn_VLabelFontI"
        Me.Btn_LegendTitleLayoutValue.Name = "Btn_LegendTitleLayoutValue"
        Me.Btn_LegendTitleFontValue.Name = "Btn_LegendTitleFontValue"
        Me.TextBox_LegendTitleValue.Name = "TextBox_LegendTitleValue"
        Me.Check_LegendTitleValue.Name = "Check_LegendTitleValue"
        Me.Check_LegendVSpaceValue.Name = "Check_LegendVSpaceValue"
        Me.Check_LegendNewColValue.Name = "Check_LegendNewColValue"
        Me.TextBox_ValueLineLabel.Name = "TextBox_ValueLineLabel"
        Me.Check_VLabCustomLength.Name = "Check_VLabCustomLength"
        Me.Check_VLabCustomWidth.Name = "Check_VLabCustomWidth"
        Me.Check_VLabCustomLayout.Name = "Check_VLabCustomLayout"
        Me.Check_VLabCustomFont.Name = "Check_VLabCustomFont"
        Me.Spin_RLabVSpace.Name = "Spin_RLabVSpace"
        Me.Btn_SLabelShiftI.Name = "Btn_SLabelShiftI"
        Me.Btn_SLabelFontI.Name = "Btn_SLabelFontI"
        Me.Btn_LegendTitleLayoutRefSym.Name = "Btn_LegendTitleLayoutRefSym"
        Me.Btn_LegendTitleFontRefSym.Name = "Btn_LegendTitleFontRefSym"
        Me.TextBox_LegendTitleRefSym.Name = "TextBox_LegendTitleRefSym"
        Me.Check_LegendTitleRefSym.Name = "Check_LegendTitleRefSym"
        Me.Check_LegendVSpaceRefSym.Name = "Check_LegendVSpaceRefSym"
        Me.Check_LegendNewColRefSym.Name = "Check_LegendNewColRefSym"
        Me.PanelNC140.Name = "PanelNC140"
        Me.Spin_SLabelSymbolSizeI.Name = "Spin_SLabelSymbolSizeI"
        Me.Label222.Name = "Label222"
        Me.Check_SLabelCustomSize.Name = "Check_SLabelCustomSize"
        Me.TextBox_RefSymbolLabel.Name = "TextBox_RefSymbolLabel"
        Me.Label205.Name = "Label205"
        Me.Check_SLabCustomLayout.Name = "Check_SLabCustomLayout"
        Me.Check_SLabCustomFont.Name = "Check_SLabCustomFont"
        Me.ListBox_LegendExtraSymbols.Name = "ListBox_LegendExtraSymbols"
        Me.HeadingUnderline62.Name = "HeadingUnderline62"
        Me.PanelNC43.Name = "PanelNC43"
        Me.Btn_LeftMinorTick.Name = "Btn_LeftMinorTick"
        Me.Btn_RightMinorTick.Name = "Btn_RightMinorTick"
        Me.Btn_NumberMinorTicksY.Name = "Btn_NumberMinorTicksY"
        Me.HeadingUnderline20.Name = "HeadingUnderline20"
        Me.Check_MinorTicksRight.Name = "Check_MinorTicksRight"
        Me.Check_MinorTicksLeft.Name = "Check_MinorTicksLeft"
        Me.PanelNC40.Name = "PanelNC40"
        Me.Btn_LeftMajorTick.Name = "Btn_LeftMajorTick"
        Me.Btn_RightMajorTick.Name = "Btn_RightMajorTick"
        Me.Btn_NumberMajorTicksY.Name = "Btn_NumberMajorTicksY"
        Me.PanelNC19.Name = "PanelNC19"
        Me.Btn_LeftRefLabFormat.Name = "Btn_LeftRefLabFormat"
        Me.Btn_LayoutNumTickLabelLower.Name = "Btn_LayoutNumTickLabelLower"
        Me.Btn_LeftRefLabFont.Name = "Btn_LeftRefLabFont"
        Me.Check_MajorTicksRight.Name = "Check_MajorTicksRight"
        Me.Check_TickLabelsLeft.Name = "Check_TickLabelsLeft"
        Me.PanelNC34.Name = "PanelNC34"
        Me.Btn_RightRefLabFormat.Name = "Btn_RightRefLabFormat"
        Me.Btn_LayoutNumTickLabelUpper.Name = "Btn_LayoutNumTickLabelUpper"
        Me.Btn_RightRefLabFont.Name = "Btn_RightRefLabFont"
        Me.HeadingUnderline17.Name = "HeadingUnderline17"
        Me.Check_MajorTicksLeft.Name = "Check_MajorTicksLeft"
        Me.Check_TickLabelsRight.Name = "Check_TickLabelsRight"
        Me.PanelNC10.Name = "PanelNC10"
        Me.Btn_BottomMajorTick.Name = "Btn_BottomMajorTick"
        Me.Btn_TopMajorTick.Name = "Btn_TopMajorTick"
        Me.HeadingUnderline12.Name = "HeadingUnderline12"
        Me.Check_TickLabelsBottom.Name = "Check_TickLabelsBottom"
        Me.Check_MajorTicksTop.Name = "Check_MajorTicksTop"
        Me.PanelNC35.Name = "PanelNC35"
        Me.Btn_LayoutGrpTickLabelUpper.Name = "Btn_LayoutGrpTickLabelUpper"
        Me.Btn_TopRefLabFont.Name = "Btn_TopRefLabFont"
        Me.Check_MajorTicksBottom.Name = "Check_MajorTicksBottom"
        Me.PanelNC27.Name = "PanelNC27"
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
        Me.Spin_Gap4.Name = "Spin_Gap4"
        Me.LabelNC63.Name = "LabelNC63"
        Me.Spin_Gap3.Name = "Spin_Gap3"
        Me.LabelNC37.Name = "LabelNC37"
        Me.Spin_NumGrp4s.Name = "Spin_NumGrp4s"
        Me.LabelNC39.Name = "LabelNC39"
        Me.Spin_NumGrp3s.Name = "Spin_NumGrp3s"
        Me.LabelNC36.Name = "LabelNC36"
        Me.spinGLabelSymbolSize.Name = "spinGLabelSymbolSize"
        Me.dropDownGLabelColorSource.Name = "dropDownGLabelColorSource"
        Me.dropDownVLabelColorSource.Name = "dropDownVLabelColorSource"
        Me.btnVLabelShift.Name = "btnVLabelShift"
        Me.btnVLabelFont.Name = "btnVLabelFont"
        Me.dropDownSLabelColorSource.Name = "dropDownSLabelColorSource"
        Me.btnSLabelShift.Name = "btnSLabelShift"
        Me.btnSLabelFont.Name = "btnSLabelFont"
        Me.spinVLabelWidth.Name = "spinVLabelWidth"
        Me.spinVLabelLength.Name = "spinVLabelLength"
        Me.dropDownVLabelWidthSource.Name = "dropDownVLabelWidthSource"
        Me.radio25.Name = "radio25"
        Me.radio24.Name = "radio24"
        Me.radio23.Name = "radio23"
        Me.radio22.Name = "radio22"
        Me.checkLegendSymbolDisplay.Name = "checkLegendSymbolDisplay"
        Me.spinLegendSpacingAfter.Name = "spinLegendSpacingAfter"
        Me.spinLegendSpacingBefore.Name = "spinLegendSpacingBefore"
        Me.spinLegendMarginRight.Name = "spinLegendMarginRight"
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
        Me.tabPage12.Name = "tabPage12"
        Me.tabPanel9.Name = "tabPanel9"
        Me.tabButton11.Name = "tabButton11"
        Me.tabButton5.Name = "tabButton5"
        Me.tabPage13.Name = "tabPage13"
        Me.tabPage14.Name = "tabPage14"
        Me.tabPage15.Name = "tabPage15"
        Me.tabPanel5.Name = "tabPanel5"
        Me.tabPanel1.Name = "tabPanel1"
        Me.tabPanel11.Name = "tabPanel11"
        Me.spinIntTransparency.Name = "spinIntTransparency"
        Me.checkLegendFrame.Name = "checkLegendFrame"
        Me.btnLegendFrame.Name = "btnLegendFrame"
        Me.spinLegendTransparency.Name = "spinLegendTransparency"
        Me.btnLegendFill.Name = "btnLegendFill"
        Me.checkLegendFill.Name = "checkLegendFill"
        Me.tms61.Name = "tms61"
        Me.tms62.Name = "tms62"
        Me.tms63.Name = "tms63"
        Me.tms64.Name = "tms64"
        Me.tms65.Name = "tms65"
        Me.tms66.Name = "tms66"
        Me.tms67.Name = "tms67"
        Me.tms68.Name = "tms68"
        Me.tms69.Name = "tms69"
        Me.tms610.Name = "tms610"
        Me.tms611.Name = "tms611"
        Me.spinLegendShiftH.Name = "spinLegendShiftH"
        Me.spinLegendShiftV.Name = "spinLegendShiftV"
        Me.spinDataWidth.Name = "spinDataWidth"
        Me.spinDataHeight.Name = "spinDataHeight"
        Me.tsm21.Name = "tsm21"
        Me.tsm22.Name = "tsm22"
        Me.SplitButton9.Name = "SplitButton9"
        Me.SplitButton30.Name = "SplitButton30"
        Me.SplitButton51.Name = "SplitButton51"
        Me.SplitButton52.Name = "SplitButton52"
        Me.SplitButton31.Name = "SplitButton31"
        Me.SplitButton.Name = "SplitButton"
        Me.SplitButton1.Name = "SplitButton1"
        Me.SplitButton6.Name = "SplitButton6"
        Me.SplitButton5.Name = "SplitButton5"
        Me.SplitButton2.Name = "SplitButton2"
        Me.SplitButton13.Name = "SplitButton13"
        Me.ColourSplitButton.Name = "ColourSplitButton"
        Me.SplitButton8.Name = "SplitButton8"
        Me.SplitButton7.Name = "SplitButton7"
        Me.SplitButton4.Name = "SplitButton4"
        Me.SplitButton3.Name = "SplitButton3"
        Me.SplitButton12.Name = "SplitButton12"
        Me.CheckedListBox3.Name = "CheckedListBox3"
        Me.ScaleRadio.Name = "ScaleRadio"
        Me.OrientationRadio.Name = "OrientationRadio"
        Me.DodgedRadio.Name = "DodgedRadio"
        Me.StackedRadio.Name = "StackedRadio"
        Me.DotRadio.Name = "DotRadio"
        Me.LineRadio.Name = "LineRadio"
        Me.BarRadio.Name = "BarRadio"
        Me.LegendCheckBox.Name = "LegendCheckBox"
        Me.SaveButton2.Name = "SaveButton2"
        Me.ColorCheckBox.Name = "ColorCheckBox"
        Me.CloseButton2.Name = "CloseButton2"
        Me.LabelCheckBox2.Name = "LabelCheckBox2"
        Me.ResetButton.Name = "ResetButton"
        Me.GridCheckBox.Name = "GridCheckBox"
        Me.PlotButton.Name = "PlotButton"
        Me.PlotPanel.Name = "PlotPanel"
        Me.ShowLabelsCheckBox.Name = "ShowLabelsCheckBox"
        Me.MainPanel.Name = "MainPanel"
        Me.ResetButton2.Name = "ResetButton2"
        Me.AxisCheckBox.Name = "AxisCheckBox"
        Me.HelpButton2.Name = "HelpButton2"
        Me.VariableComboBox.Name = "VariableComboBox"
        Me.OptionCheckBox.Name = "OptionCheckBox"
        Me.GridCheckBox2.Name = "GridCheckBox2"
        Me.FooterPanel2.Name = "FooterPanel2"
        Me.PrintButton.Name = "PrintButton"
        Me.ExportButton.Name = "ExportButton"
        Me.RunButton.Name = "RunButton"
        Me.GroupComboBox.Name = "GroupComboBox"
        Me.LinearRadioButton.Name = "LinearRadioButton"
        Me.LogRadioButton.Name = "LogRadioButton"
        Me.RowSpinBox.Name = "RowSpinBox"
        Me.ColumnSpinBox.Name = "ColumnSpinBox"
        Me.HeightSpin.Name = "HeightSpin"
        Me.WidthSpin.Name = "WidthSpin"
        Me.Panel74.Name = "Panel74"
        Me.ComboBox09.Name = "ComboBox09"
        Me.Button36.Name = "Button36"
        Me.CheckBox04.Name = "CheckBox04"
        Me.Panel6.Name = "Panel6"
        Me.ComboBox06.Name = "ComboBox06"
        Me.Button02.Name = "Button02"
        Me.Button38.Name = "Button38"
        Me.CheckBox08.Name = "CheckBox08"
        Me.Panel55.Name = "Panel55"
        Me.ComboBox05.Name = "ComboBox05"
        Me.Button37.Name = "Button37"
        Me.CheckBox07.Name = "CheckBox07"
        Me.Panel45.Name = "Panel45"
        Me.ComboBox03.Name = "ComboBox03"
        Me.Button01.Name = "Button01"
        Me.Button35.Name = "Button35"
        Me.CheckBox32.Name = "CheckBox32"
        Me.ComboBox32.Name = "ComboBox32"
        Me.Button73.Name = "Button73"
        Me.Button62.Name = "Button62"
        Me.ComboBox23.Name = "ComboBox23"
        Me.Button5.Name = "Button5"
        Me.Button44.Name = "Button44"
        Me.CheckBox1.Name = "CheckBox1"
        Me.Panel93.Name = "Panel93"
        Me.ComboBox12.Name = "ComboBox12"
        Me.Button310.Name = "Button310"
        Me.Button27.Name = "Button27"
        Me.Panel82.Name = "Panel82"
        Me.ComboBox54.Name = "ComboBox54"
        Me.Button53.Name = "Button53"
        Me.SpinBox1.Name = "SpinBox1"
        Me.SpinBox6.Name = "SpinBox6"
        Me.SpinBox16.Name = "SpinBox16"
        Me.SpinBox25.Name = "SpinBox25"
        Me.SpinBox4.Name = "SpinBox4"
        Me.SpinBox32.Name = "SpinBox32"
        Me.Panel42.Name = "Panel42"
        Me.CheckBox43.Name = "CheckBox43"
        Me.Panel53.Name = "Panel53"
        Me.ComboBox8.Name = "ComboBox8"
        Me.Button23.Name = "Button23"
        Me.Button39.Name = "Button39"
        Me.Button16.Name = "Button16"
        Me.CheckBox14.Name = "CheckBox14"
        Me.CheckBox22.Name = "CheckBox22"
        Me.Panel63.Name = "Panel63"
        Me.SplitButton22.Name = "SplitButton22"
        Me.SpinBox23.Name = "SpinBox23"
        Me.ComboBox6.Name = "ComboBox6"
        Me.ComboBox7.Name = "ComboBox7"
        Me.SpinBox7.Name = "SpinBox7"
        Me.SpinBox63.Name = "SpinBox63"
        Me.SpinBox53.Name = "SpinBox53"
        Me.SpinBox44.Name = "SpinBox44"
        Me.SpinBox34.Name = "SpinBox34"
        Me.SpinBox9.Name = "SpinBox9"
        Me.SpinBox11.Name = "SpinBox11"
        Me.SpinBox42.Name = "SpinBox42"
        Me.SpinBox52.Name = "SpinBox52"
        Me.ComboBox1.Name = "ComboBox1"
        Me.ApplyButton.Name = "ApplyButton"
        Me.CloseButton.Name = "CloseButton"
        Me.CheckBox23.Name = "CheckBox23"
        Me.Panel62.Name = "Panel62"
        Me.EleventhComboBox.Name = "EleventhComboBox"
        Me.Button472.Name = "Button472"
        Me.Button522.Name = "Button522"
        Me.ComboBox2.Name = "ComboBox2"
        Me.CheckedListBox2.Name = "CheckedListBox2"
        Me.UndoButton.Name = "UndoButton"
        Me.BrowseButton.Name = "BrowseButton"
        Me.CheckBox53.Name = "CheckBox53"
        Me.TextBox46.Name = "TextBox46"
        Me.CheckBox54.Name = "CheckBox54"
        Me.Button17.Name = "Button17"
        Me.CheckBox55.Name = "CheckBox55"
        Me.Button48.Name = "Button48"
        Me.CheckBox12.Name = "CheckBox12"
        Me.Panel24.Name = "Panel24"
        Me.CheckBox6.Name = "CheckBox6"
        Me.SpinBox10.Name = "SpinBox10"
        Me.CheckBox13.Name = "CheckBox13"
        Me.Panel7.Name = "Panel7"
        Me.SpinBox13.Name = "SpinBox13"
        Me.SpinBox35.Name = "SpinBox35"
        Me.TextBox1.Name = "TextBox1"
        Me.Button2.Name = "Button2"
        Me.Button14.Name = "Button14"
        Me.Button25.Name = "Button25"
        Me.Button12.Name = "Button12"
        Me.ComboBox24.Name = "ComboBox24"
        Me.ComboBox4.Name = "ComboBox4"
        Me.Panel9.Name = "Panel9"
        Me.SpinBox22.Name = "SpinBox22"
        Me.SpinBox3.Name = "SpinBox3"
        Me.CheckedListBox1.Name = "CheckedListBox1"
        Me.ControlsPanel.Name = "ControlsPanel"
        Me.MinValueTextBox.Name = "MinValueTextBox"
        Me.FillCheckBox.Name = "FillCheckBox"
        Me.LoadButton.Name = "LoadButton"
        Me.BorderCheckBox.Name = "BorderCheckBox"
        Me.SaveButton.Name = "SaveButton"
        Me.ShadeCheckBox.Name = "ShadeCheckBox"
        Me.GapSpinBox.Name = "GapSpinBox"
        Me.NormalizeCheckBox.Name = "NormalizeCheckBox"
        Me.HeightSpinBox.Name = "HeightSpinBox"
        Me.LabelCheckBox.Name = "LabelCheckBox"
        Me.OutlineCheckBox.Name = "OutlineCheckBox"
        Me.WidthSpinBox.Name = "WidthSpinBox"
        Me.SmoothCheckBox.Name = "SmoothCheckBox"
        Me.ToolbarPanel.Name = "ToolbarPanel"
        Me.TitleTextBox.Name = "TitleTextBox"
        Me.DefaultsButton.Name = "DefaultsButton"
        Me.RefreshButton.Name = "RefreshButton"
        Me.Button42.Name = "Button42"
        Me.Button3.Name = "Button3"
        Me.ComboBox5.Name = "ComboBox5"
        Me.SpinBox8.Name = "SpinBox8"
        Me.ComboBox42.Name = "ComboBox42"
        Me.CheckedListBox28.Name = "CheckedListBox28"
        Me.StatusPanel.Name = "StatusPanel"
        Me.TextBox20.Name = "TextBox20"
        Me.CheckBox26.Name = "CheckBox26"
        Me.AuxButton.Name = "AuxButton"
        Me.CheckBox24.Name = "CheckBox24"
        Me.ExtraButton.Name = "ExtraButton"
        Me.CheckBox182.Name = "CheckBox182"
        Me.Panel122.Name = "Panel122"
        Me.CheckBox10.Name = "CheckBox10"
        Me.CheckBox8.Name = "CheckBox8"
        Me.OpacitySpinBox.Name = "OpacitySpinBox"
        Me.CheckBox63.Name = "CheckBox63"
        Me.FilterPanel.Name = "FilterPanel"
        Me.SpinBox14.Name = "SpinBox14"
        Me.TextBox4.Name = "TextBox4"
        Me.Button26.Name = "Button26"
        Me.HintButton.Name = "HintButton"
        Me.SecondComboBox.Name = "SecondComboBox"
        Me.FirstComboBox.Name = "FirstComboBox"
        Me.Button32.Name = "Button32"
        Me.Button4.Name = "Button4"
        Me.ComboBox15.Name = "ComboBox15"
        Me.ComboBox22.Name = "ComboBox22"
        Me.ComboBox34.Name = "ComboBox34"
        Me.CheckBox18.Name = "CheckBox18"
        Me.Panel463.Name = "Panel463"
        Me.ComboBox48.Name = "ComboBox48"
        Me.Button49.Name = "Button49"
        Me.Button47.Name = "Button47"
        Me.CheckBox19.Name = "CheckBox19"
        Me.Panel123.Name = "Panel123"
        Me.ComboBox14.Name = "ComboBox14"
        Me.Button13.Name = "Button13"
        Me.Button342.Name = "Button342"
        Me.CheckBox29.Name = "CheckBox29"
        Me.Panel32.Name = "Panel32"
        Me.ComboBox16.Name = "ComboBox16"
        Me.Button15.Name = "Button15"
        Me.Button33.Name = "Button33"
        Me.CheckBox17.Name = "CheckBox17"
        Me.Panel422.Name = "Panel422"
        Me.ComboBox44.Name = "ComboBox44"
        Me.Button45.Name = "Button45"
        Me.Button43.Name = "Button43"
        Me.CheckBox222.Name = "CheckBox222"
        Me.Panel20.Name = "Panel20"
        Me.CheckBox21.Name = "CheckBox21"
        Me.CheckBox28.Name = "CheckBox28"
        Me.Panel112.Name = "Panel112"
        Me.CheckBox27.Name = "CheckBox27"
        Me.Panel10.Name = "Panel10"
        Me.SeventhComboBox.Name = "SeventhComboBox"
        Me.EighthComboBox.Name = "EighthComboBox"
        Me.TenthComboBox.Name = "TenthComboBox"
        Me.NinthComboBox.Name = "NinthComboBox"
        Me.FourthComboBox.Name = "FourthComboBox"
        Me.SixthComboBox.Name = "SixthComboBox"
        Me.ThirdComboBox.Name = "ThirdComboBox"
        Me.FifthComboBox.Name = "FifthComboBox"
        Me.CheckBox76.Name = "CheckBox76"
        Me.Button482.Name = "Button482"
        Me.CheckBox62.Name = "CheckBox62"
        Me.Button50.Name = "Button50"
        Me.CheckBox90.Name = "CheckBox90"
        Me.Button84.Name = "Button84"
        Me.CheckBox98.Name = "CheckBox98"
        Me.Button82.Name = "Button82"
        Me.Button52.Name = "Button52"
        Me.CheckBox64.Name = "CheckBox64"
        Me.Panel542.Name = "Panel542"
        Me.CheckBox78.Name = "CheckBox78"
        Me.Panel66.Name = "Panel66"
        Me.CheckBox106.Name = "CheckBox106"
        Me.Panel92.Name = "Panel92"
        Me.CheckBox88.Name = "CheckBox88"
        Me.Panel100.Name = "Panel100"
        Me.Button60.Name = "Button60"
        Me.Button72.Name = "Button72"
        Me.Button96.Name = "Button96"
        Me.Button104.Name = "Button104"
        Me.Button58.Name = "Button58"
        Me.Button70.Name = "Button70"
        Me.Button94.Name = "Button94"
        Me.Button102.Name = "Button102"
        Me.Button56.Name = "Button56"
        Me.Button68.Name = "Button68"
        Me.CheckBox44.Name = "CheckBox44"
        Me.Button34.Name = "Button34"
        Me.CheckBox42.Name = "CheckBox42"
        Me.Button362.Name = "Button362"
        Me.Button382.Name = "Button382"
        Me.CheckBoxNC6.Name = "CheckBoxNC6"
        Me.CheckBoxNC5.Name = "CheckBoxNC5"
        Me.CheckBoxNC7.Name = "CheckBoxNC7"
        Me.CheckBoxNC8.Name = "CheckBoxNC8"
        Me.CheckBoxNC3.Name = "CheckBoxNC3"
        Me.CheckBoxNC1.Name = "CheckBoxNC1"
        Me.CheckBoxNC2.Name = "CheckBoxNC2"
        Me.CheckBoxNC4.Name = "CheckBoxNC4"
        Me.ComboBoxNC2.Name = "ComboBoxNC2"
        Me.ComboBoxNC1.Name = "ComboBoxNC1"
        Me.ComboBoxNC3.Name = "ComboBoxNC3"
        Me.CheckBoxNC9.Name = "CheckBoxNC9"
        Me.SplitButton10.Name = "SplitButton10"
        Me.SpinBoxNC1.Name = "SpinBoxNC1"
        Me.CheckBoxNC10.Name = "CheckBoxNC10"
        Me.SecondPanel.Name = "SecondPanel"
        Me.SplitButton11.Name = "SplitButton11"
        Me.SpinBox12.Name = "SpinBox12"
        Me.SpinBox62.Name = "SpinBox62"
        Me.SpinBox5.Name = "SpinBox5"
        Me.SpinBox15.Name = "SpinBox15"
        Me.SpinBox24.Name = "SpinBox24"
        Me.SpinBox43.Name = "SpinBox43"
        Me.SpinBox33.Name = "SpinBox33"
        Me.ButtonNC4.Name = "ButtonNC4"
        Me.ButtonNC3.Name = "ButtonNC3"
        Me.ButtonNC2.Name = "ButtonNC2"
        Me.CheckedListBox4.Name = "CheckedListBox4"
        Me.CheckedListBox5.Name = "CheckedListBox5"
        Me.Button132.Name = "Button132"
        Me.Button54.Name = "Button54"
        Me.TextBox11.Name = "TextBox11"
        Me.TextBox7.Name = "TextBox7"
        Me.TextBox9.Name = "TextBox9"
        Me.TextBox5.Name = "TextBox5"
        Me.Button332.Name = "Button332"
        Me.Button6.Name = "Button6"
        Me.TextBox39.Name = "TextBox39"
        Me.TextBox37.Name = "TextBox37"
        Me.SplitButton43.Name = "SplitButton43"
        Me.Button22.Name = "Button22"
        Me.Button7.Name = "Button7"
        Me.Button24.Name = "Button24"
        Me.TextBox25.Name = "TextBox25"
        Me.TextBox27.Name = "TextBox27"
        Me.TextBox26.Name = "TextBox26"
        Me.SpinBox28.Name = "SpinBox28"
        Me.SpinBox30.Name = "SpinBox30"
        Me.SpinBox31.Name = "SpinBox31"
        Me.SpinBox2.Name = "SpinBox2"
        Me.ScaleSpinBox.Name = "ScaleSpinBox"
        Me.SpacingSpin.Name = "SpacingSpin"
        Me.MarginSpin.Name = "MarginSpin"
        Me.FirstButton.Name = "FirstButton"
        Me.CurvedPanel.Name = "CurvedPanel"
        Me.FifthPanel.Name = "FifthPanel"
        Me.ListBox1.Name = "ListBox1"
        Me.ListBox2.Name = "ListBox2"
        Me.Panel43.Name = "Panel43"
        Me.Panel34.Name = "Panel34"
        Me.Panel232.Name = "Panel232"
        Me.RadioButton13.Name = "RadioButton13"
        Me.RadioButton12.Name = "RadioButton12"
        Me.RadioButton11.Name = "RadioButton11"
        Me.RadioButton10.Name = "RadioButton10"
        Me.RadioButton9.Name = "RadioButton9"
        Me.RadioButton8.Name = "RadioButton8"
        Me.RadioButton42.Name = "RadioButton42"
        Me.RadioButton32.Name = "RadioButton32"
        Me.RadioButton2.Name = "RadioButton2"
        Me.RadioButton7.Name = "RadioButton7"
        Me.RadioButton6.Name = "RadioButton6"
        Me.RadioButton5.Name = "RadioButton5"
        Me.RadioButton4.Name = "RadioButton4"
        Me.RadioButton3.Name = "RadioButton3"
        Me.RadioButton22.Name = "RadioButton22"
        Me.RadioButton1.Name = "RadioButton1"
        Me.RadioButton14.Name = "RadioButton14"
        Me.RadioButton21.Name = "RadioButton21"
        Me.RadioButton20.Name = "RadioButton20"
        Me.RadioButton16.Name = "RadioButton16"
        Me.RadioButton15.Name = "RadioButton15"
        Me.RadioButton142.Name = "RadioButton142"
        Me.RadioButton19.Name = "RadioButton19"
        Me.RadioButton18.Name = "RadioButton18"
        Me.RadioButton17.Name = "RadioButton17"
        Me.ComboBox3.Name = "ComboBox3"
        Me.ComboBox13.Name = "ComboBox13"
        Me.ComboBox33.Name = "ComboBox33"
        Me.PictureBox.Name = "PictureBox"
        Me.LegendPanel2.Name = "LegendPanel2"
        Me.ChartPanel.Name = "ChartPanel"
        Me.TitleUnderline.Name = "TitleUnderline"
        Me.XAxisLabel2.Name = "XAxisLabel2"
        Me.SidePanel.Name = "SidePanel"
        Me.TitleLabel2.Name = "TitleLabel2"
        Me.LegendPanel.Name = "LegendPanel"
        Me.HeaderPanel.Name = "HeaderPanel"
        Me.InputPanel.Name = "InputPanel"
        Me.OptionsPanel.Name = "OptionsPanel"
        Me.DataPanel.Name = "DataPanel"
        Me.ToolbarPanel2.Name = "ToolbarPanel2"
        Me.ResetMenuItem.Name = "ResetMenuItem"
        Me.Panel64.Name = "Panel64"
        Me.HelpButton.Name = "HelpButton"
        Me.TabControl.Name = "TabControl"
        Me.CenterLine.Name = "CenterLine"
        Me.SplitContainer.Name = "SplitContainer"
        Me.SplitContainer.Size = New System.Drawing.Size(1200, 900)
        Me.SecondButton.Name = "SecondButton"
        Me.SecondCheckBox.Name = "SecondCheckBox"
        Me.SelectCheckBox.Name = "SelectCheckBox"
        Me.TabPage26.Name = "TabPage26"
        Me.ChartPanel3.Name = "ChartPanel3"
        Me.OrangeButton.Name = "OrangeButton"
        Me.HelpMenuItem.Name = "HelpMenuItem"
        Me.ButtonOrange2.Name = "ButtonOrange2"
        Me.LeftLine.Name = "LeftLine"
        '
        'MainTabControl
        '
        Me.MainTabControl.Controls.Add(Me.tabPageNum5)
        Me.MainTabControl.Controls.Add(Me.tabPageNum3)
        Me.MainTabControl.Controls.Add(Me.tabPage6)
        Me.MainTabControl.Controls.Add(Me.TabPagePrimary)
        Me.MainTabControl.Controls.Add(Me.TabPageSecondary)
        Me.MainTabControl.Controls.Add(Me.TabPageThird)
        Me.MainTabControl.Controls.Add(Me.TabPageFourth)
        Me.MainTabControl.Controls.Add(Me.TabPage4)
        Me.MainTabControl.Controls.Add(Me.TabPage8)
        Me.MainTabControl.Controls.Add(Me.TabPage16)
        Me.MainTabControl.Controls.Add(Me.TabPage17)
        Me.MainTabControl.Controls.Add(Me.TabPage18)
        Me.MainTabControl.Controls.Add(Me.TabPage1)
        Me.MainTabControl.Controls.Add(Me.TabPage2)
        Me.MainTabControl.Controls.Add(Me.TabPage7)
        Me.MainTabControl.Controls.Add(Me.tabPage12)
        Me.MainTabControl.Controls.Add(Me.tabPage13)
        Me.MainTabControl.Controls.Add(Me.tabPage14)
        Me.MainTabControl.Controls.Add(Me.tabPage15)
        Me.MainTabControl.Controls.Add(Me.TabPage26)
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.Add(Me._tsm23)
        Me.MenuStrip1.Items.Add(Me._tsm24)
        Me.MenuStrip1.Items.Add(Me._tsm25)
        Me.MenuStrip1.Items.Add(Me._tsm26)
        Me.MenuStrip1.Items.Add(Me._tsm27)
        Me.MenuStrip1.Items.Add(Me._tsm28)
        Me.MenuStrip1.Items.Add(Me._tsm29)
        Me.MenuStrip1.Items.Add(Me._tsm210)
        Me.MenuStrip1.Items.Add(Me._tsm211)
        Me.MenuStrip1.Items.Add(Me._menuFileNew)
        Me.MenuStrip1.Items.Add(Me._menuFileSeparator1)
        Me.MenuStrip1.Items.Add(Me._menuFileLoad)
        Me.MenuStrip1.Items.Add(Me._menuFileSave)
        Me.MenuStrip1.Items.Add(Me._menuFileSeparator2)
        Me.MenuStrip1.Items.Add(Me._menuFileOk)
        Me.MenuStrip1.Items.Add(Me._menuHelp)
        Me.MenuStrip1.Items.Add(Me._menuHelpPlot)
        Me.MenuStrip1.Items.Add(Me._menuFileCancel)
        Me.MenuStrip1.Items.Add(Me.menuHelpCommonComponents)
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
        Me.MenuStrip1.Items.Add(Me._menuFile)
        Me.MenuStrip1.Items.Add(Me.tms61)
        Me.MenuStrip1.Items.Add(Me.tms62)
        Me.MenuStrip1.Items.Add(Me.tms63)
        Me.MenuStrip1.Items.Add(Me.tms64)
        Me.MenuStrip1.Items.Add(Me.tms65)
        Me.MenuStrip1.Items.Add(Me.tms66)
        Me.MenuStrip1.Items.Add(Me.tms67)
        Me.MenuStrip1.Items.Add(Me.tms68)
        Me.MenuStrip1.Items.Add(Me.tms69)
        Me.MenuStrip1.Items.Add(Me.tms610)
        Me.MenuStrip1.Items.Add(Me.tms611)
        Me.MenuStrip1.Items.Add(Me.tsm21)
        Me.MenuStrip1.Items.Add(Me.tsm22)
        Me.MenuStrip1.Items.Add(Me.ResetMenuItem)
        '
        'ShapeContainer2
        '
        Me.ShapeContainer2.Shapes.Add(Me.RectangleShape1)
        '
        'MainTabControl
        '
        Me.MainTabControl.Controls.Add(Me.TabPage_1)
        Me.MainTabControl.Controls.Add(Me.TabPage_2)
        Me.MainTabControl.Controls.Add(Me.TabPage_7)
        Me.MainTabControl.Controls.Add(Me.TabPage_10)
        Me.MainTabControl.Controls.Add(Me.TabPage_5)
        Me.MainTabControl.Controls.Add(Me.TabPage_3)
        Me.MainTabControl.Controls.Add(Me.TabPage_12)
        Me.MainTabControl.Controls.Add(Me.TabPage_13)
        Me.MainTabControl.Controls.Add(Me.TabPage_14)
        Me.MainTabControl.Controls.Add(Me.TabPage_15)
        Me.MainTabControl.Controls.Add(Me.TabPage_6)
        Me.TabPage_1.Controls.Add(Me.tabPanel4)
        Me.TabPage_2.Controls.Add(Me.tabPanel7)
        Me.TabPage_7.Controls.Add(Me.tabPanel2)
        Me.TabPage_10.Controls.Add(Me.LabelTopPanelPrimary)
        Me.TabPage_5.Controls.Add(Me.LabelTopPanelSecondary)
        Me.TabPage_3.Controls.Add(Me.LabelTopPanelThird)
        Me.TabPage_12.Controls.Add(Me.LabelTopPanelFourth)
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
        'NcPanelPrimary
        '
        Me.NcPanelPrimary.Controls.Add(Me.tabButton1)
        Me.NcPanelPrimary.Controls.Add(Me.tabButton2)
        Me.NcPanelPrimary.Controls.Add(Me.TabButton_10)
        Me.NcPanelPrimary.Controls.Add(Me.TabButton_8)
        Me.NcPanelPrimary.Controls.Add(Me.TabButton_4)
        Me.NcPanelPrimary.Controls.Add(Me.TabButton_7)
        Me.NcPanelPrimary.Controls.Add(Me.TabButton_3)
        Me.NcPanelPrimary.Controls.Add(Me.TabButton_6)
        Me.NcPanelPrimary.Controls.Add(Me.TabButton_9)
        Me.NcPanelPrimary.Controls.Add(Me.TabButton_11)
        Me.NcPanelPrimary.Controls.Add(Me.TabButton_5)
        Me.NcPanelPrimary.Controls.Add(Me.TabButton_1)
        Me.NcPanelPrimary.Controls.Add(Me.TabButton_2)
        Me.NcPanelPrimary.Controls.Add(Me.tabButton9)
        Me.NcPanelPrimary.Controls.Add(Me.tabButton11)
        Me.NcPanelPrimary.Controls.Add(Me.tabButton5)
        '
        'MosaicPlotFrm
        '
        Me.ClientSize = New System.Drawing.Size(1000, 700)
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
        Me.Controls.Add(Me._spinLegendMarginLeft)
        Me.Controls.Add(Me._spinNumGrp1s)
        Me.Controls.Add(Me._radio5)
        Me.Controls.Add(Me._radio14)
        Me.Controls.Add(Me._radio9)
        Me.Controls.Add(Me._radio4)
        Me.Controls.Add(Me._radio18)
        Me.Controls.Add(Me._radio13)
        Me.Controls.Add(Me._radio8)
        Me.Controls.Add(Me._radio21)
        Me.Controls.Add(Me._radio20)
        Me.Controls.Add(Me._radio19)
        Me.Controls.Add(Me._radio3)
        Me.Controls.Add(Me._radio2)
        Me.Controls.Add(Me._radio1)
        Me.Controls.Add(Me._radio17)
        Me.Controls.Add(Me._radio16)
        Me.Controls.Add(Me._radio15)
        Me.Controls.Add(Me._radio12)
        Me.Controls.Add(Me._radio11)
        Me.Controls.Add(Me._radio10)
        Me.Controls.Add(Me._radio7)
        Me.Controls.Add(Me._radio6)
        Me.Controls.Add(Me._spinGLabelSymbolSizeI)
        Me.Controls.Add(Me._btnGLabelFontI)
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
        Me.Controls.Add(Me.btnGLabelShift)
        Me.Controls.Add(Me.checkGLabelCustomLabel)
        Me.Controls.Add(Me.checkGLabelCustomFont)
        Me.Controls.Add(Me.checkGLabelCustomLayout)
        Me.Controls.Add(Me.label220)
        Me.Controls.Add(Me.spinLegendMarginTop)
        Me.Controls.Add(Me.panelNc136)
        Me.Controls.Add(Me.headingUnderline67)
        Me.Controls.Add(Me.spinLegendMarginBottom)
        Me.Controls.Add(Me.label229)
        Me.Controls.Add(Me.spinLegMargInBetweenColumns)
        Me.Controls.Add(Me.spinLegMargInBottom)
        Me.Controls.Add(Me.spinLegMargInTop)
        Me.Controls.Add(Me.spinLegMargInRight)
        Me.Controls.Add(Me.spinLegMargInLeft)
        Me.Controls.Add(Me.dropDownLegendVertSpacingGrp)
        Me.Controls.Add(Me.labelNc64)
        Me.Controls.Add(Me.dropDownLegendUseSizeGrp)
        Me.Controls.Add(Me.labelNc41)
        Me.Controls.Add(Me.dropDownLegendDispSymGrp)
        Me.Controls.Add(Me.labelNc65)
        Me.Controls.Add(Me.checkGLabelCustomSize)
        Me.Controls.Add(Me.panelNc137)
        Me.Controls.Add(Me.checkLegendShowGroup)
        Me.Controls.Add(Me.panelNc135)
        Me.Controls.Add(Me.dropDownLegendDispSymRefSym)
        Me.Controls.Add(Me.labelNc66)
        Me.Controls.Add(Me.dropDownLegendUseSizeRefSym)
        Me.Controls.Add(Me.labelNc67)
        Me.Controls.Add(Me.label215)
        Me.Controls.Add(Me.label221)
        Me.Controls.Add(Me.spinSLabelSymbolSize)
        Me.Controls.Add(Me.label203)
        Me.Controls.Add(Me.spinLegendMargSymText)
        Me.Controls.Add(Me.dropDownNumLegendColumns)
        Me.Controls.Add(Me.label230)
        Me.Controls.Add(Me.labelNc58)
        Me.Controls.Add(Me.dropDownLegendEntryOrder)
        Me.Controls.Add(Me.checkLegendNewColGroup)
        Me.Controls.Add(Me.label231)
        Me.Controls.Add(Me.panelNc139)
        Me.Controls.Add(Me.checkLegendShowTitle2)
        Me.Controls.Add(Me.panelNc101)
        Me.Controls.Add(Me.btnLegend2Shift)
        Me.Controls.Add(Me.comboLegend2)
        Me.Controls.Add(Me.btnLegend2Font)
        Me.Controls.Add(Me.checkLegendShowTitle)
        Me.Controls.Add(Me.spinGLabVSpace)
        Me.Controls.Add(Me.checkLegendVSpaceGroup)
        Me.Controls.Add(Me.spinLegendMargBetweenRows)
        Me.Controls.Add(Me.label174)
        Me.Controls.Add(Me.listBoxLegendExtraLines)
        Me.Controls.Add(Me.listBoxGroupLegend)
        Me.Controls.Add(Me.label177)
        Me.Controls.Add(Me.listBoxExtraLines)
        Me.Controls.Add(Me.listBoxExtraSymbols)
        Me.Controls.Add(Me.listBoxComment)
        Me.Controls.Add(Me.panelNc72)
        Me.Controls.Add(Me.panelNc103)
        Me.Controls.Add(Me.textBoxLegendTitleGroup)
        Me.Controls.Add(Me.checkLegendTitleGroup)
        Me.Controls.Add(Me.btnLegendTitleLayoutGroup)
        Me.Controls.Add(Me.btnLegendTitleFontGroup)
        Me.Controls.Add(Me.btnExtendYAxis)
        Me.Controls.Add(Me.btnExtendXAxis)
        Me.Controls.Add(Me.dropDownScaleY)
        Me.Controls.Add(Me.dropDownLogBaseY)
        Me.Controls.Add(Me.dropDownLogFormatY)
        Me.Controls.Add(Me.listBoxLegendEntryOrder)
        Me.Controls.Add(Me.btnDeleteLine)
        Me.Controls.Add(Me.btnDeleteSymbol)
        Me.Controls.Add(Me.btnDeleteComment)
        Me.Controls.Add(Me.listBoxDrawOrder)
        Me.Controls.Add(Me._panelHelp)
        Me.Controls.Add(Me._btnHelp)
        Me.Controls.Add(Me._spinGap1)
        Me.Controls.Add(Me._spinGap2)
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
        Me.Controls.Add(Me.btnLegendTitleFontRefSym)
        Me.Controls.Add(Me.textBoxLegendTitleRefSym)
        Me.Controls.Add(Me.checkLegendTitleRefSym)
        Me.Controls.Add(Me.checkLegendVSpaceRefSym)
        Me.Controls.Add(Me.checkLegendNewColRefSym)
        Me.Controls.Add(Me.spinBoxRefSymbol)
        Me.Controls.Add(Me.checkSLabelCustomSize)
        Me.Controls.Add(Me.textBoxRefSymbolLabel)
        Me.Controls.Add(Me.checkSLabCustomLayout)
        Me.Controls.Add(Me.checkSLabCustomFont)
        Me.Controls.Add(Me.listBoxLegendExtraSymbols)
        Me.Controls.Add(Me.btnLeftMinorTick)
        Me.Controls.Add(Me.btnRightMinorTick)
        Me.Controls.Add(Me.btnNumberMinorTicksY)
        Me.Controls.Add(Me.checkMinorTicksRight)
        Me.Controls.Add(Me.checkMinorTicksLeft)
        Me.Controls.Add(Me.btnLeftMajorTick)
        Me.Controls.Add(Me.btnRightMajorTick)
        Me.Controls.Add(Me.btnNumberMajorTicksY)
        Me.Controls.Add(Me.btnLeftRefLabFormat)
        Me.Controls.Add(Me.btnLayoutNumTickLabelLower)
        Me.Controls.Add(Me.btnLeftRefLabFont)
        Me.Controls.Add(Me.checkMajorTicksRight)
        Me.Controls.Add(Me.checkTickLabelsLeft)
        Me.Controls.Add(Me.btnRightRefLabFormat)
        Me.Controls.Add(Me.btnLayoutNumTickLabelUpper)
        Me.Controls.Add(Me.btnRightRefLabFont)
        Me.Controls.Add(Me.checkMajorTicksLeft)
        Me.Controls.Add(Me.checkTickLabelsRight)
        Me.Controls.Add(Me.btnBottomMajorTick)
        Me.Controls.Add(Me.btnTopMajorTick)
        Me.Controls.Add(Me.checkTickLabelsBottom)
        Me.Controls.Add(Me.checkMajorTicksTop)
        Me.Controls.Add(Me.btnLayoutGrpTickLabelUpper)
        Me.Controls.Add(Me.btnTopRefLabFont)
        Me.Controls.Add(Me.checkMajorTicksBottom)
        Me.Controls.Add(Me.btnLayoutGrpTickLabelLower)
        Me.Controls.Add(Me.btnBottomRefLabFont)
        Me.Controls.Add(Me.checkTickLabelsTop)
        Me.Controls.Add(Me.btnConnectWithinMeans)
        Me.Controls.Add(Me.panelNc122)
        Me.Controls.Add(Me.btnConnectMeans)
        Me.Controls.Add(Me.btnConnectBetweenMeans)
        Me.Controls.Add(Me.checkConnectBetweenMeans)
        Me.Controls.Add(Me.btnExtendValueFormat)
        Me.Controls.Add(Me.comboExtendFromValue)
        Me.Controls.Add(Me.panelNc52)
        Me.Controls.Add(Me.headingUnderline1)
        Me.Controls.Add(Me.radioExtendFromValue)
        Me.Controls.Add(Me.radioExtendFromAxis)
        Me.Controls.Add(Me.panelNc56)
        Me.Controls.Add(Me.panelNc57)
        Me.Controls.Add(Me.labelNc18)
        Me.Controls.Add(Me.dropDownDataLabelPosition)
        Me.Controls.Add(Me.btnDataLabelLayout)
        Me.Controls.Add(Me.btnDataLabelFont)
        Me.Controls.Add(Me.checkDataLabels)
        Me.Controls.Add(Me.headingUnderline3)
        Me.Controls.Add(Me.radioDotPlot)
        Me.Controls.Add(Me.radioBarChart)
        Me.Controls.Add(Me.panelBarChart)
        Me.Controls.Add(Me.panelDotPlot)
        Me.Controls.Add(Me.btnDataLabelFormat)
        Me.Controls.Add(Me.btnLegendEntryOrderDown)
        Me.Controls.Add(Me.btnLegendEntryOrderUp)
        Me.Controls.Add(Me.btnLegendOrderDown)
        Me.Controls.Add(Me.btnLegendOrderUp)
        Me.Controls.Add(Me.panelNc81)
        Me.Controls.Add(Me.spinVLabVSpace)
        Me.Controls.Add(Me.spinVLabelLengthI)
        Me.Controls.Add(Me.spinVLabelWidthI)
        Me.Controls.Add(Me.btnVLabelShiftI)
        Me.Controls.Add(Me.btnVLabelFontI)
        Me.Controls.Add(Me.panelNc118)
        Me.Controls.Add(Me.btnLegendTitleLayoutValue)
        Me.Controls.Add(Me.btnLegendTitleFontValue)
        Me.Controls.Add(Me.textBoxLegendTitleValue)
        Me.Controls.Add(Me.checkLegendTitleValue)
        Me.Controls.Add(Me.checkLegendVSpaceValue)
        Me.Controls.Add(Me.checkLegendNewColValue)
        Me.Controls.Add(Me.textBoxValueLineLabel)
        Me.Controls.Add(Me.label186)
        Me.Controls.Add(Me.checkVLabCustomLength)
        Me.Controls.Add(Me.checkVLabCustomWidth)
        Me.Controls.Add(Me.checkVLabCustomLayout)
        Me.Controls.Add(Me.checkVLabCustomFont)
        Me.Controls.Add(Me.panelNc98)
        Me.Controls.Add(Me.panelNc99)
        Me.Controls.Add(Me.spinRLabVSpace)
        Me.Controls.Add(Me.btnSLabelShiftI)
        Me.Controls.Add(Me.btnSLabelFontI)
        Me.Controls.Add(Me.panelNc130)
        Me.Controls.Add(Me.btnLegendTitleLayoutRefSym)
        Me.Controls.Add(Me.checkShowExtendLine)
        Me.Controls.Add(Me.panelBarStyle)
        Me.Controls.Add(Me.radioStack)
        Me.Controls.Add(Me.radioSideBySide)
        Me.Controls.Add(Me.radioOverlay)
        Me.Controls.Add(Me.checkCancelInteractive)
        Me.Controls.Add(Me.spinGap4)
        Me.Controls.Add(Me.spinGap3)
        Me.Controls.Add(Me.spinNumGrp4s)
        Me.Controls.Add(Me.spinNumGrp3s)
        Me.Controls.Add(Me.panelNc106)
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
        Me.Controls.Add(Me.FormBackPanel)
        Me.Controls.Add(Me.MainSplitter)
        Me.Controls.Add(Me.SecondarySplitter)
        Me.Controls.Add(Me.BlueBorderPanel)
        Me.Controls.Add(Me.NcPanelPrimary)
        Me.Controls.Add(Me.BlueBorderPanelSecondary)
        Me.Controls.Add(Me.NcPanelSecondary)
        Me.Controls.Add(Me.NcButtonPrimary)
        Me.Controls.Add(Me.NcButtonSecondary)
        Me.Controls.Add(Me.OrangeButtonPrimary)
        Me.Controls.Add(Me.OrangeButtonSecondary)
        Me.Controls.Add(Me.OrangeButtonThird)
        Me.Controls.Add(Me.OrangeButtonFourth)
        Me.Controls.Add(Me.OrangeButtonFifth)
        Me.Controls.Add(Me.OrangeButtonSixth)
        Me.Controls.Add(Me.MainTabControl)
        Me.Controls.Add(Me.BlueTopPanel)
        Me.Controls.Add(Me.NcLabelPrimary)
        Me.Controls.Add(Me.NcLabelSecondary)
        Me.Controls.Add(Me.HeadingLine)
        Me.Controls.Add(Me.HeadingUnderlinePrimary)
        Me.Controls.Add(Me.HeadingUnderlineSecondary)
        Me.Controls.Add(Me.NcLabelThird)
        Me.Controls.Add(Me.NcLabelFourth)
        Me.Controls.Add(Me.NcComboBoxPrimary)
        Me.Controls.Add(Me.NcComboBoxSecondary)
        Me.Controls.Add(Me.NcLabelFifth)
        Me.Controls.Add(Me.NcPanelThird)
        Me.Controls.Add(Me.NcCheckBoxPrimary)
        Me.Controls.Add(Me.NcCheckBoxSecondary)
        Me.Controls.Add(Me.NcComboBoxThird)
        Me.Controls.Add(Me.NcButtonThird)
        Me.Controls.Add(Me.NcPanelFourth)
        Me.Controls.Add(Me.NcCheckBoxThird)
        Me.Controls.Add(Me.NcCheckBoxFourth)
        Me.Controls.Add(Me.NcComboBoxFourth)
        Me.Controls.Add(Me.NcButtonFourth)
        Me.Controls.Add(Me.NcComboBoxFifth)
        Me.Controls.Add(Me.NcButtonFifth)
        Me.Controls.Add(Me.NcButtonSixth)
        Me.Controls.Add(Me.NcCheckBoxFifth)
        Me.Controls.Add(Me.NcCheckBoxSixth)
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
        Me.Controls.Add(Me.Label167)
        Me.Controls.Add(Me.Spin_NumGrp1s)
        Me.Controls.Add(Me.Label169)
        Me.Controls.Add(Me.Panel8)
        Me.Controls.Add(Me.HeadingUnderline51)
        Me.Controls.Add(Me.TabControlNC1)
        Me.Controls.Add(Me.PanelNC1)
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
        Me.Controls.Add(Me.Panel5)
        Me.Controls.Add(Me.Label179)
        Me.Controls.Add(Me.Label180)
        Me.Controls.Add(Me.Spin_GLabelSymbolSize)
        Me.Controls.Add(Me.HeadingUnderline39)
        Me.Controls.Add(Me.Label173)
        Me.Controls.Add(Me.DropDown_GLabelColorSource)
        Me.Controls.Add(Me.PanelNC78)
        Me.Controls.Add(Me.PanelNC82)
        Me.Controls.Add(Me.PanelNC92)
        Me.Controls.Add(Me.Panel13)
        Me.Controls.Add(Me.Label202)
        Me.Controls.Add(Me.DropDown_VLabelColorSource)
        Me.Controls.Add(Me.Btn_VLabelShift)
        Me.Controls.Add(Me.Btn_VLabelFont)
        Me.Controls.Add(Me.HeadingUnderline60)
        Me.Controls.Add(Me.Panel16)
        Me.Controls.Add(Me.Label208)
        Me.Controls.Add(Me.DropDown_SLabelColorSource)
        Me.Controls.Add(Me.Btn_SLabelShift)
        Me.Controls.Add(Me.Btn_SLabelFont)
        Me.Controls.Add(Me.HeadingUnderline63)
        Me.Controls.Add(Me.PanelNC79)
        Me.Controls.Add(Me.HeadingUnderline58)
        Me.Controls.Add(Me.Panel11)
        Me.Controls.Add(Me.PanelNC96)
        Me.Controls.Add(Me.Spin_VLabelWidth)
        Me.Controls.Add(Me.Label192)
        Me.Controls.Add(Me.Spin_VLabelLength)
        Me.Controls.Add(Me.Label193)
        Me.Controls.Add(Me.LabelNC54)
        Me.Controls.Add(Me.DropDown_VLabelWidthSource)
        Me.Controls.Add(Me.HeadingUnderline59)
        Me.Controls.Add(Me.Panel14)
        Me.Controls.Add(Me.HeadingUnderline61)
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
        Me.Controls.Add(Me.Spin_LegendMarginTop)
        Me.Controls.Add(Me.Spin_LegendMarginBottom)
        Me.Controls.Add(Me.Spin_LegMargInBetweenColumns)
        Me.Controls.Add(Me.Spin_LegMargInBottom)
        Me.Controls.Add(Me.Spin_LegMargInTop)
        Me.Controls.Add(Me.Spin_LegMargInRight)
        Me.Controls.Add(Me.Spin_LegMargInLeft)
        Me.Controls.Add(Me.DropDown_LegendVertSpacingGrp)
        Me.Controls.Add(Me.DropDown_LegendUseSizeGrp)
        Me.Controls.Add(Me.DropDown_LegendDispSymGrp)
        Me.Controls.Add(Me.Check_GLabelCustomSize)
        Me.Controls.Add(Me.Check_LegendShowGroup)
        Me.Controls.Add(Me.DropDown_LegendDispSymRefSym)
        Me.Controls.Add(Me.DropDown_LegendUseSizeRefSym)
        Me.Controls.Add(Me.Spin_SLabelSymbolSize)
        Me.Controls.Add(Me.Spin_LegendMargSymText)
        Me.Controls.Add(Me.DropDown_NumLegendColumns)
        Me.Controls.Add(Me.DropDown_LegendEntryOrder)
        Me.Controls.Add(Me.Check_LegendNewColGroup)
        Me.Controls.Add(Me.Check_LegendShowTitle2)
        Me.Controls.Add(Me.Btn_Legend2Shift)
        Me.Controls.Add(Me.Combo_Legend2)
        Me.Controls.Add(Me.Btn_Legend2Font)
        Me.Controls.Add(Me.Check_LegendShowTitle)
        Me.Controls.Add(Me.Spin_GLabVSpace)
        Me.Controls.Add(Me.Check_LegendVSpaceGroup)
        Me.Controls.Add(Me.Spin_LegendMargBetweenRows)
        Me.Controls.Add(Me.ListBox_LegendExtraLines)
        Me.Controls.Add(Me.ListBox_GroupLegend)
        Me.Controls.Add(Me.ListBox_ExtraLines)
        Me.Controls.Add(Me.ListBox_ExtraSymbols)
        Me.Controls.Add(Me.ListBox_Comment)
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
        Me.Controls.Add(Me.ShapeContainer2)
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
        Me.Controls.Add(Me.Spin_Gap1)
        Me.Controls.Add(Me.Spin_Gap2)
        Me.Controls.Add(Me.Spin_NumGrp2s)
        Me.Controls.Add(Me.LabelNC76)
        Me.Controls.Add(Me.LabelNC78)
        Me.Controls.Add(Me.Label150)
        Me.Controls.Add(Me.Label149)
        Me.Controls.Add(Me.Label14)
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
        Me.Controls.Add(Me.Btn_ConnectMeans)
        Me.Controls.Add(Me.Btn_ConnectBetweenMeans)
        Me.Controls.Add(Me.Check_ConnectBetweenMeans)
        Me.Controls.Add(Me.Btn_ExtendValueFormat)
        Me.Controls.Add(Me.Combo_ExtendFromValue)
        Me.Controls.Add(Me.Radio_ExtendFromValue)
        Me.Controls.Add(Me.Radio_ExtendFromAxis)
        Me.Controls.Add(Me.DropDown_DataLabelPosition)
        Me.Controls.Add(Me.Btn_DataLabelLayout)
        Me.Controls.Add(Me.Btn_DataLabelFont)
        Me.Controls.Add(Me.Check_DataLabels)
        Me.Controls.Add(Me.Radio_DotPlot)
        Me.Controls.Add(Me.Radio_BarChart)
        Me.Controls.Add(Me.Panel_BarChart)
        Me.Controls.Add(Me.Panel_DotPlot)
        Me.Controls.Add(Me.Btn_DataLabelFormat)
        Me.Controls.Add(Me.Btn_LegendEntryOrderDown)
        Me.Controls.Add(Me.Btn_LegendEntryOrderUp)
        Me.Controls.Add(Me.Btn_LegendOrderDown)
        Me.Controls.Add(Me.Btn_LegendOrderUp)
        Me.Controls.Add(Me.Spin_VLabVSpace)
        Me.Controls.Add(Me.Spin_VLabelLengthI)
        Me.Controls.Add(Me.Spin_VLabelWidthI)
        Me.Controls.Add(Me.Btn_VLabelShiftI)
        Me.Controls.Add(Me.Btn_VLabelFontI)
        Me.Controls.Add(Me.Btn_LegendTitleLayoutValue)
        Me.Controls.Add(Me.Btn_LegendTitleFontValue)
        Me.Controls.Add(Me.TextBox_LegendTitleValue)
        Me.Controls.Add(Me.Check_LegendTitleValue)
        Me.Controls.Add(Me.Check_LegendVSpaceValue)
        Me.Controls.Add(Me.Check_LegendNewColValue)
        Me.Controls.Add(Me.TextBox_ValueLineLabel)
        Me.Controls.Add(Me.Check_VLabCustomLength)
        Me.Controls.Add(Me.Check_VLabCustomWidth)
        Me.Controls.Add(Me.Check_VLabCustomLayout)
        Me.Controls.Add(Me.Check_VLabCustomFont)
        Me.Controls.Add(Me.Spin_RLabVSpace)
        Me.Controls.Add(Me.Btn_SLabelShiftI)
        Me.Controls.Add(Me.Btn_SLabelFontI)
        Me.Controls.Add(Me.Btn_LegendTitleLayoutRefSym)
        Me.Controls.Add(Me.Btn_LegendTitleFontRefSym)
        Me.Controls.Add(Me.TextBox_LegendTitleRefSym)
        Me.Controls.Add(Me.Check_LegendTitleRefSym)
        Me.Controls.Add(Me.Check_LegendVSpaceRefSym)
        Me.Controls.Add(Me.Check_LegendNewColRefSym)
        Me.Controls.Add(Me.PanelNC140)
        Me.Controls.Add(Me.Spin_SLabelSymbolSizeI)
        Me.Controls.Add(Me.Label222)
        Me.Controls.Add(Me.Check_SLabelCustomSize)
        Me.Controls.Add(Me.TextBox_RefSymbolLabel)
        Me.Controls.Add(Me.Label205)
        Me.Controls.Add(Me.Check_SLabCustomLayout)
        Me.Controls.Add(Me.Check_SLabCustomFont)
        Me.Controls.Add(Me.ListBox_LegendExtraSymbols)
        Me.Controls.Add(Me.HeadingUnderline62)
        Me.Controls.Add(Me.PanelNC43)
        Me.Controls.Add(Me.Btn_LeftMinorTick)
        Me.Controls.Add(Me.Btn_RightMinorTick)
        Me.Controls.Add(Me.Btn_NumberMinorTicksY)
        Me.Controls.Add(Me.HeadingUnderline20)
        Me.Controls.Add(Me.Check_MinorTicksRight)
        Me.Controls.Add(Me.Check_MinorTicksLeft)
        Me.Controls.Add(Me.PanelNC40)
        Me.Controls.Add(Me.Btn_LeftMajorTick)
        Me.Controls.Add(Me.Btn_RightMajorTick)
        Me.Controls.Add(Me.Btn_NumberMajorTicksY)
        Me.Controls.Add(Me.PanelNC19)
        Me.Controls.Add(Me.Btn_LeftRefLabFormat)
        Me.Controls.Add(Me.Btn_LayoutNumTickLabelLower)
        Me.Controls.Add(Me.Btn_LeftRefLabFont)
        Me.Controls.Add(Me.Check_MajorTicksRight)
        Me.Controls.Add(Me.Check_TickLabelsLeft)
        Me.Controls.Add(Me.PanelNC34)
        Me.Controls.Add(Me.Btn_RightRefLabFormat)
        Me.Controls.Add(Me.Btn_LayoutNumTickLabelUpper)
        Me.Controls.Add(Me.Btn_RightRefLabFont)
        Me.Controls.Add(Me.HeadingUnderline17)
        Me.Controls.Add(Me.Check_MajorTicksLeft)
        Me.Controls.Add(Me.Check_TickLabelsRight)
        Me.Controls.Add(Me.PanelNC10)
        Me.Controls.Add(Me.Btn_BottomMajorTick)
        Me.Controls.Add(Me.Btn_TopMajorTick)
        Me.Controls.Add(Me.HeadingUnderline12)
        Me.Controls.Add(Me.Check_TickLabelsBottom)
        Me.Controls.Add(Me.Check_MajorTicksTop)
        Me.Controls.Add(Me.PanelNC35)
        Me.Controls.Add(Me.Btn_LayoutGrpTickLabelUpper)
        Me.Controls.Add(Me.Btn_TopRefLabFont)
        Me.Controls.Add(Me.Check_MajorTicksBottom)
        Me.Controls.Add(Me.PanelNC27)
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
        Me.Controls.Add(Me.Spin_Gap4)
        Me.Controls.Add(Me.LabelNC63)
        Me.Controls.Add(Me.Spin_Gap3)
        Me.Controls.Add(Me.LabelNC37)
        Me.Controls.Add(Me.Spin_NumGrp4s)
        Me.Controls.Add(Me.LabelNC39)
        Me.Controls.Add(Me.Spin_NumGrp3s)
        Me.Controls.Add(Me.LabelNC36)
        Me.Controls.Add(Me.spinGLabelSymbolSize)
        Me.Controls.Add(Me.dropDownGLabelColorSource)
        Me.Controls.Add(Me.dropDownVLabelColorSource)
        Me.Controls.Add(Me.btnVLabelShift)
        Me.Controls.Add(Me.btnVLabelFont)
        Me.Controls.Add(Me.dropDownSLabelColorSource)
        Me.Controls.Add(Me.btnSLabelShift)
        Me.Controls.Add(Me.btnSLabelFont)
        Me.Controls.Add(Me.spinVLabelWidth)
        Me.Controls.Add(Me.spinVLabelLength)
        Me.Controls.Add(Me.dropDownVLabelWidthSource)
        Me.Controls.Add(Me.radio25)
        Me.Controls.Add(Me.radio24)
        Me.Controls.Add(Me.radio23)
        Me.Controls.Add(Me.radio22)
        Me.Controls.Add(Me.checkLegendSymbolDisplay)
        Me.Controls.Add(Me.spinLegendSpacingAfter)
        Me.Controls.Add(Me.spinLegendSpacingBefore)
        Me.Controls.Add(Me.spinLegendMarginRight)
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
        Me.Controls.Add(Me.SplitButton9)
        Me.Controls.Add(Me.SplitButton30)
        Me.Controls.Add(Me.SplitButton51)
        Me.Controls.Add(Me.SplitButton52)
        Me.Controls.Add(Me.SplitButton31)
        Me.Controls.Add(Me.SplitButton)
        Me.Controls.Add(Me.SplitButton1)
        Me.Controls.Add(Me.SplitButton6)
        Me.Controls.Add(Me.SplitButton5)
        Me.Controls.Add(Me.SplitButton2)
        Me.Controls.Add(Me.SplitButton13)
        Me.Controls.Add(Me.ColourSplitButton)
        Me.Controls.Add(Me.SplitButton8)
        Me.Controls.Add(Me.SplitButton7)
        Me.Controls.Add(Me.SplitButton4)
        Me.Controls.Add(Me.SplitButton3)
        Me.Controls.Add(Me.SplitButton12)
        Me.Controls.Add(Me.CheckedListBox3)
        Me.Controls.Add(Me.ScaleRadio)
        Me.Controls.Add(Me.OrientationRadio)
        Me.Controls.Add(Me.DodgedRadio)
        Me.Controls.Add(Me.StackedRadio)
        Me.Controls.Add(Me.DotRadio)
        Me.Controls.Add(Me.LineRadio)
        Me.Controls.Add(Me.BarRadio)
        Me.Controls.Add(Me.LegendCheckBox)
        Me.Controls.Add(Me.SaveButton2)
        Me.Controls.Add(Me.ColorCheckBox)
        Me.Controls.Add(Me.CloseButton2)
        Me.Controls.Add(Me.LabelCheckBox2)
        Me.Controls.Add(Me.ResetButton)
        Me.Controls.Add(Me.GridCheckBox)
        Me.Controls.Add(Me.PlotButton)
        Me.Controls.Add(Me.PlotPanel)
        Me.Controls.Add(Me.ShowLabelsCheckBox)
        Me.Controls.Add(Me.MainPanel)
        Me.Controls.Add(Me.ResetButton2)
        Me.Controls.Add(Me.AxisCheckBox)
        Me.Controls.Add(Me.HelpButton2)
        Me.Controls.Add(Me.VariableComboBox)
        Me.Controls.Add(Me.OptionCheckBox)
        Me.Controls.Add(Me.GridCheckBox2)
        Me.Controls.Add(Me.FooterPanel2)
        Me.Controls.Add(Me.PrintButton)
        Me.Controls.Add(Me.ExportButton)
        Me.Controls.Add(Me.RunButton)
        Me.Controls.Add(Me.GroupComboBox)
        Me.Controls.Add(Me.LinearRadioButton)
        Me.Controls.Add(Me.LogRadioButton)
        Me.Controls.Add(Me.RowSpinBox)
        Me.Controls.Add(Me.ColumnSpinBox)
        Me.Controls.Add(Me.HeightSpin)
        Me.Controls.Add(Me.WidthSpin)
        Me.Controls.Add(Me.Panel74)
        Me.Controls.Add(Me.ComboBox09)
        Me.Controls.Add(Me.Button36)
        Me.Controls.Add(Me.CheckBox04)
        Me.Controls.Add(Me.Panel6)
        Me.Controls.Add(Me.ComboBox06)
        Me.Controls.Add(Me.Button02)
        Me.Controls.Add(Me.Button38)
        Me.Controls.Add(Me.CheckBox08)
        Me.Controls.Add(Me.Panel55)
        Me.Controls.Add(Me.ComboBox05)
        Me.Controls.Add(Me.Button37)
        Me.Controls.Add(Me.CheckBox07)
        Me.Controls.Add(Me.Panel45)
        Me.Controls.Add(Me.ComboBox03)
        Me.Controls.Add(Me.Button01)
        Me.Controls.Add(Me.Button35)
        Me.Controls.Add(Me.CheckBox32)
        Me.Controls.Add(Me.ComboBox32)
        Me.Controls.Add(Me.Button73)
        Me.Controls.Add(Me.Button62)
        Me.Controls.Add(Me.ComboBox23)
        Me.Controls.Add(Me.Button5)
        Me.Controls.Add(Me.Button44)
        Me.Controls.Add(Me.CheckBox1)
        Me.Controls.Add(Me.Panel93)
        Me.Controls.Add(Me.ComboBox12)
        Me.Controls.Add(Me.Button310)
        Me.Controls.Add(Me.Button27)
        Me.Controls.Add(Me.Panel82)
        Me.Controls.Add(Me.ComboBox54)
        Me.Controls.Add(Me.Button53)
        Me.Controls.Add(Me.SpinBox1)
        Me.Controls.Add(Me.SpinBox6)
        Me.Controls.Add(Me.SpinBox16)
        Me.Controls.Add(Me.SpinBox25)
        Me.Controls.Add(Me.SpinBox4)
        Me.Controls.Add(Me.SpinBox32)
        Me.Controls.Add(Me.Panel42)
        Me.Controls.Add(Me.CheckBox43)
        Me.Controls.Add(Me.Panel53)
        Me.Controls.Add(Me.ComboBox8)
        Me.Controls.Add(Me.Button23)
        Me.Controls.Add(Me.Button39)
        Me.Controls.Add(Me.Button16)
        Me.Controls.Add(Me.CheckBox14)
        Me.Controls.Add(Me.CheckBox22)
        Me.Controls.Add(Me.Panel63)
        Me.Controls.Add(Me.SplitButton22)
        Me.Controls.Add(Me.SpinBox23)
        Me.Controls.Add(Me.ComboBox6)
        Me.Controls.Add(Me.ComboBox7)
        Me.Controls.Add(Me.SpinBox7)
        Me.Controls.Add(Me.SpinBox63)
        Me.Controls.Add(Me.SpinBox53)
        Me.Controls.Add(Me.SpinBox44)
        Me.Controls.Add(Me.SpinBox34)
        Me.Controls.Add(Me.SpinBox9)
        Me.Controls.Add(Me.SpinBox11)
        Me.Controls.Add(Me.SpinBox42)
        Me.Controls.Add(Me.SpinBox52)
        Me.Controls.Add(Me.ComboBox1)
        Me.Controls.Add(Me.ApplyButton)
        Me.Controls.Add(Me.CloseButton)
        Me.Controls.Add(Me.CheckBox23)
        Me.Controls.Add(Me.Panel62)
        Me.Controls.Add(Me.EleventhComboBox)
        Me.Controls.Add(Me.Button472)
        Me.Controls.Add(Me.Button522)
        Me.Controls.Add(Me.ComboBox2)
        Me.Controls.Add(Me.CheckedListBox2)
        Me.Controls.Add(Me.UndoButton)
        Me.Controls.Add(Me.BrowseButton)
        Me.Controls.Add(Me.CheckBox53)
        Me.Controls.Add(Me.TextBox46)
        Me.Controls.Add(Me.CheckBox54)
        Me.Controls.Add(Me.Button17)
        Me.Controls.Add(Me.CheckBox55)
        Me.Controls.Add(Me.Button48)
        Me.Controls.Add(Me.CheckBox12)
        Me.Controls.Add(Me.Panel24)
        Me.Controls.Add(Me.CheckBox6)
        Me.Controls.Add(Me.SpinBox10)
        Me.Controls.Add(Me.CheckBox13)
        Me.Controls.Add(Me.Panel7)
        Me.Controls.Add(Me.SpinBox13)
        Me.Controls.Add(Me.SpinBox35)
        Me.Controls.Add(Me.TextBox1)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.Button14)
        Me.Controls.Add(Me.Button25)
        Me.Controls.Add(Me.Button12)
        Me.Controls.Add(Me.ComboBox24)
        Me.Controls.Add(Me.ComboBox4)
        Me.Controls.Add(Me.Panel9)
        Me.Controls.Add(Me.SpinBox22)
        Me.Controls.Add(Me.SpinBox3)
        Me.Controls.Add(Me.CheckedListBox1)
        Me.Controls.Add(Me.ControlsPanel)
        Me.Controls.Add(Me.MinValueTextBox)
        Me.Controls.Add(Me.FillCheckBox)
        Me.Controls.Add(Me.LoadButton)
        Me.Controls.Add(Me.BorderCheckBox)
        Me.Controls.Add(Me.SaveButton)
        Me.Controls.Add(Me.ShadeCheckBox)
        Me.Controls.Add(Me.GapSpinBox)
        Me.Controls.Add(Me.NormalizeCheckBox)
        Me.Controls.Add(Me.HeightSpinBox)
        Me.Controls.Add(Me.LabelCheckBox)
        Me.Controls.Add(Me.OutlineCheckBox)
        Me.Controls.Add(Me.WidthSpinBox)
        Me.Controls.Add(Me.SmoothCheckBox)
        Me.Controls.Add(Me.ToolbarPanel)
        Me.Controls.Add(Me.TitleTextBox)
        Me.Controls.Add(Me.DefaultsButton)
        Me.Controls.Add(Me.RefreshButton)
        Me.Controls.Add(Me.Button42)
        Me.Controls.Add(Me.Button3)
        Me.Controls.Add(Me.ComboBox5)
        Me.Controls.Add(Me.SpinBox8)
        Me.Controls.Add(Me.ComboBox42)
        Me.Controls.Add(Me.CheckedListBox28)
        Me.Controls.Add(Me.StatusPanel)
        Me.Controls.Add(Me.TextBox20)
        Me.Controls.Add(Me.CheckBox26)
        Me.Controls.Add(Me.AuxButton)
        Me.Controls.Add(Me.CheckBox24)
        Me.Controls.Add(Me.ExtraButton)
        Me.Controls.Add(Me.CheckBox182)
        Me.Controls.Add(Me.Panel122)
        Me.Controls.Add(Me.CheckBox10)
        Me.Controls.Add(Me.CheckBox8)
        Me.Controls.Add(Me.OpacitySpinBox)
        Me.Controls.Add(Me.CheckBox63)
        Me.Controls.Add(Me.FilterPanel)
        Me.Controls.Add(Me.SpinBox14)
        Me.Controls.Add(Me.TextBox4)
        Me.Controls.Add(Me.Button26)
        Me.Controls.Add(Me.HintButton)
        Me.Controls.Add(Me.SecondComboBox)
        Me.Controls.Add(Me.FirstComboBox)
        Me.Controls.Add(Me.Button32)
        Me.Controls.Add(Me.Button4)
        Me.Controls.Add(Me.ComboBox15)
        Me.Controls.Add(Me.ComboBox22)
        Me.Controls.Add(Me.ComboBox34)
        Me.Controls.Add(Me.CheckBox18)
        Me.Controls.Add(Me.Panel463)
        Me.Controls.Add(Me.ComboBox48)
        Me.Controls.Add(Me.Button49)
        Me.Controls.Add(Me.Button47)
        Me.Controls.Add(Me.CheckBox19)
        Me.Controls.Add(Me.Panel123)
        Me.Controls.Add(Me.ComboBox14)
        Me.Controls.Add(Me.Button13)
        Me.Controls.Add(Me.Button342)
        Me.Controls.Add(Me.CheckBox29)
        Me.Controls.Add(Me.Panel32)
        Me.Controls.Add(Me.ComboBox16)
        Me.Controls.Add(Me.Button15)
        Me.Controls.Add(Me.Button33)
        Me.Controls.Add(Me.CheckBox17)
        Me.Controls.Add(Me.Panel422)
        Me.Controls.Add(Me.ComboBox44)
        Me.Controls.Add(Me.Button45)
        Me.Controls.Add(Me.Button43)
        Me.Controls.Add(Me.CheckBox222)
        Me.Controls.Add(Me.Panel20)
        Me.Controls.Add(Me.CheckBox21)
        Me.Controls.Add(Me.CheckBox28)
        Me.Controls.Add(Me.Panel112)
        Me.Controls.Add(Me.CheckBox27)
        Me.Controls.Add(Me.Panel10)
        Me.Controls.Add(Me.SeventhComboBox)
        Me.Controls.Add(Me.EighthComboBox)
        Me.Controls.Add(Me.TenthComboBox)
        Me.Controls.Add(Me.NinthComboBox)
        Me.Controls.Add(Me.FourthComboBox)
        Me.Controls.Add(Me.SixthComboBox)
        Me.Controls.Add(Me.ThirdComboBox)
        Me.Controls.Add(Me.FifthComboBox)
        Me.Controls.Add(Me.CheckBox76)
        Me.Controls.Add(Me.Button482)
        Me.Controls.Add(Me.CheckBox62)
        Me.Controls.Add(Me.Button50)
        Me.Controls.Add(Me.CheckBox90)
        Me.Controls.Add(Me.Button84)
        Me.Controls.Add(Me.CheckBox98)
        Me.Controls.Add(Me.Button82)
        Me.Controls.Add(Me.Button52)
        Me.Controls.Add(Me.CheckBox64)
        Me.Controls.Add(Me.Panel542)
        Me.Controls.Add(Me.CheckBox78)
        Me.Controls.Add(Me.Panel66)
        Me.Controls.Add(Me.CheckBox106)
        Me.Controls.Add(Me.Panel92)
        Me.Controls.Add(Me.CheckBox88)
        Me.Controls.Add(Me.Panel100)
        Me.Controls.Add(Me.Button60)
        Me.Controls.Add(Me.Button72)
        Me.Controls.Add(Me.Button96)
        Me.Controls.Add(Me.Button104)
        Me.Controls.Add(Me.Button58)
        Me.Controls.Add(Me.Button70)
        Me.Controls.Add(Me.Button94)
        Me.Controls.Add(Me.Button102)
        Me.Controls.Add(Me.Button56)
        Me.Controls.Add(Me.Button68)
        Me.Controls.Add(Me.CheckBox44)
        Me.Controls.Add(Me.Button34)
        Me.Controls.Add(Me.CheckBox42)
        Me.Controls.Add(Me.Button362)
        Me.Controls.Add(Me.Button382)
        Me.Controls.Add(Me.CheckBoxNC6)
        Me.Controls.Add(Me.CheckBoxNC5)
        Me.Controls.Add(Me.CheckBoxNC7)
        Me.Controls.Add(Me.CheckBoxNC8)
        Me.Controls.Add(Me.CheckBoxNC3)
        Me.Controls.Add(Me.CheckBoxNC1)
        Me.Controls.Add(Me.CheckBoxNC2)
        Me.Controls.Add(Me.CheckBoxNC4)
        Me.Controls.Add(Me.ComboBoxNC2)
        Me.Controls.Add(Me.ComboBoxNC1)
        Me.Controls.Add(Me.ComboBoxNC3)
        Me.Controls.Add(Me.CheckBoxNC9)
        Me.Controls.Add(Me.SplitButton10)
        Me.Controls.Add(Me.SpinBoxNC1)
        Me.Controls.Add(Me.CheckBoxNC10)
        Me.Controls.Add(Me.SecondPanel)
        Me.Controls.Add(Me.SplitButton11)
        Me.Controls.Add(Me.SpinBox12)
        Me.Controls.Add(Me.SpinBox62)
        Me.Controls.Add(Me.SpinBox5)
        Me.Controls.Add(Me.SpinBox15)
        Me.Controls.Add(Me.SpinBox24)
        Me.Controls.Add(Me.SpinBox43)
        Me.Controls.Add(Me.SpinBox33)
        Me.Controls.Add(Me.ButtonNC4)
        Me.Controls.Add(Me.ButtonNC3)
        Me.Controls.Add(Me.ButtonNC2)
        Me.Controls.Add(Me.CheckedListBox4)
        Me.Controls.Add(Me.CheckedListBox5)
        Me.Controls.Add(Me.Button132)
        Me.Controls.Add(Me.Button54)
        Me.Controls.Add(Me.TextBox11)
        Me.Controls.Add(Me.TextBox7)
        Me.Controls.Add(Me.TextBox9)
        Me.Controls.Add(Me.TextBox5)
        Me.Controls.Add(Me.Button332)
        Me.Controls.Add(Me.Button6)
        Me.Controls.Add(Me.TextBox39)
        Me.Controls.Add(Me.TextBox37)
        Me.Controls.Add(Me.SplitButton43)
        Me.Controls.Add(Me.Button22)
        Me.Controls.Add(Me.Button7)
        Me.Controls.Add(Me.Button24)
        Me.Controls.Add(Me.TextBox25)
        Me.Controls.Add(Me.TextBox27)
        Me.Controls.Add(Me.TextBox26)
        Me.Controls.Add(Me.SpinBox28)
        Me.Controls.Add(Me.SpinBox30)
        Me.Controls.Add(Me.SpinBox31)
        Me.Controls.Add(Me.SpinBox2)
        Me.Controls.Add(Me.ScaleSpinBox)
        Me.Controls.Add(Me.SpacingSpin)
        Me.Controls.Add(Me.MarginSpin)
        Me.Controls.Add(Me.FirstButton)
        Me.Controls.Add(Me.CurvedPanel)
        Me.Controls.Add(Me.FifthPanel)
        Me.Controls.Add(Me.ListBox1)
        Me.Controls.Add(Me.ListBox2)
        Me.Controls.Add(Me.Panel43)
        Me.Controls.Add(Me.Panel34)
        Me.Controls.Add(Me.Panel232)
        Me.Controls.Add(Me.RadioButton13)
        Me.Controls.Add(Me.RadioButton12)
        Me.Controls.Add(Me.RadioButton11)
        Me.Controls.Add(Me.RadioButton10)
        Me.Controls.Add(Me.RadioButton9)
        Me.Controls.Add(Me.RadioButton8)
        Me.Controls.Add(Me.RadioButton42)
        Me.Controls.Add(Me.RadioButton32)
        Me.Controls.Add(Me.RadioButton2)
        Me.Controls.Add(Me.RadioButton7)
        Me.Controls.Add(Me.RadioButton6)
        Me.Controls.Add(Me.RadioButton5)
        Me.Controls.Add(Me.RadioButton4)
        Me.Controls.Add(Me.RadioButton3)
        Me.Controls.Add(Me.RadioButton22)
        Me.Controls.Add(Me.RadioButton1)
        Me.Controls.Add(Me.RadioButton14)
        Me.Controls.Add(Me.RadioButton21)
        Me.Controls.Add(Me.RadioButton20)
        Me.Controls.Add(Me.RadioButton16)
        Me.Controls.Add(Me.RadioButton15)
        Me.Controls.Add(Me.RadioButton142)
        Me.Controls.Add(Me.RadioButton19)
        Me.Controls.Add(Me.RadioButton18)
        Me.Controls.Add(Me.RadioButton17)
        Me.Controls.Add(Me.ComboBox3)
        Me.Controls.Add(Me.ComboBox13)
        Me.Controls.Add(Me.ComboBox33)
        Me.Controls.Add(Me.PictureBox)
        Me.Controls.Add(Me.LegendPanel2)
        Me.Controls.Add(Me.ChartPanel)
        Me.Controls.Add(Me.TitleUnderline)
        Me.Controls.Add(Me.XAxisLabel2)
        Me.Controls.Add(Me.SidePanel)
        Me.Controls.Add(Me.TitleLabel2)
        Me.Controls.Add(Me.LegendPanel)
        Me.Controls.Add(Me.HeaderPanel)
        Me.Controls.Add(Me.InputPanel)
        Me.Controls.Add(Me.OptionsPanel)
        Me.Controls.Add(Me.DataPanel)
        Me.Controls.Add(Me.ToolbarPanel2)
        Me.Controls.Add(Me.Panel64)
        Me.Controls.Add(Me.HelpButton)
        Me.Controls.Add(Me.TabControl)
        Me.Controls.Add(Me.CenterLine)
        Me.Controls.Add(Me.SplitContainer)
        Me.Controls.Add(Me.SecondButton)
        Me.Controls.Add(Me.SecondCheckBox)
        Me.Controls.Add(Me.SelectCheckBox)
        Me.Controls.Add(Me.ChartPanel3)
        Me.Controls.Add(Me.OrangeButton)
        Me.Controls.Add(Me.ButtonOrange2)
        Me.Controls.Add(Me.LeftLine)
        Me.Controls.Add(Me.CheckBox)
        Me.Name = "MosaicPlotFrm"
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Menu_File, Me.HelpMenuItem})
        Me.Menu_File.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Menu_File_New, Me.Menu_File_Load, Me.Menu_File_Save, Me.Menu_File_OK, Me.Menu_File_Cancel})
        Me.HelpMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Menu_Help_Plot, Me.Menu_Help_CommonComponents})
        Me.ResumeLayout(False)
    End Sub
End Class
End Namespace
