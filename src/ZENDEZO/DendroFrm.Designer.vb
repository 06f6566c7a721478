Namespace ZENDEZO
Partial Class DendroFrm
    Inherits System.Windows.Forms.Form

    Friend WithEvents FormBackPanel As RenlevoControls.PanelFormBack
    Friend WithEvents MainSplitter As System.Windows.Forms.SplitContainer
    Friend WithEvents SideSplitter As System.Windows.Forms.SplitContainer
    Friend WithEvents AccentBorderPanel As RenlevoControls.PanelBlueBorder
    Friend WithEvents ContentPanel As RenlevoControls.PanelNC
    Friend WithEvents FooterBorderPanel As RenlevoControls.PanelBlueBorder
    Friend WithEvents HeaderPanel2 As RenlevoControls.PanelNC
    Friend WithEvents SaveButton As RenlevoControls.ButtonNC
    Friend WithEvents PrintButton As RenlevoControls.ButtonNC
    Friend WithEvents NewButton As RenlevoControls.ButtonOrange
    Friend WithEvents OpenButton As RenlevoControls.ButtonOrange
    Friend WithEvents DeleteButton As RenlevoControls.ButtonOrange
    Friend WithEvents ExportButton As RenlevoControls.ButtonOrange
    Friend WithEvents ImportButton As RenlevoControls.ButtonOrange
    Friend WithEvents RefreshButton As RenlevoControls.ButtonOrange
    Friend WithEvents ZoomInButton As RenlevoControls.ButtonOrange
    Friend WithEvents ZoomOutButton As RenlevoControls.ButtonOrange
    Friend WithEvents UndoButton As RenlevoControls.ButtonOrange
    Friend WithEvents RedoButton As RenlevoControls.ButtonOrange
    Friend WithEvents MainTabs As System.Windows.Forms.TabControl
    Friend WithEvents FirstTab As System.Windows.Forms.TabPage
    Friend WithEvents TitleLabelPanel As RenlevoControls.PanelLabelTop
    Friend WithEvents SecondTab As System.Windows.Forms.TabPage
    Friend WithEvents SubtitlePanel As RenlevoControls.PanelLabelTop
    Friend WithEvents ThirdTab As System.Windows.Forms.TabPage
    Friend WithEvents NotesPanel As RenlevoControls.PanelLabelTop
    Friend WithEvents FourthTab As System.Windows.Forms.TabPage
    Friend WithEvents StatusPanel As RenlevoControls.PanelLabelTop
    Friend WithEvents FifthTab As System.Windows.Forms.TabPage
    Friend WithEvents FooterLabelPanel As RenlevoControls.PanelLabelTop
    Friend WithEvents SixthTab As System.Windows.Forms.TabPage
    Friend WithEvents DetailPanel As RenlevoControls.PanelLabelTop
    Friend WithEvents SeventhTab As System.Windows.Forms.TabPage
    Friend WithEvents SummaryPanel As RenlevoControls.PanelLabelTop
    Friend WithEvents EighthTab As System.Windows.Forms.TabPage
    Friend WithEvents ListPanel As RenlevoControls.PanelLabelTop
    Friend WithEvents NinthTab As System.Windows.Forms.TabPage
    Friend WithEvents ToolbarPanel As RenlevoControls.PanelLabelTop
    Friend WithEvents SidePanel As RenlevoControls.PanelNC
    Friend WithEvents HelpTooltip As System.Windows.Forms.ToolTip
    Friend WithEvents AccentTopPanel As RenlevoControls.PanelBlueTop
    Friend WithEvents TitleLabel As RenlevoControls.LabelNC
    Friend WithEvents SubtitleLabel As RenlevoControls.LabelNC
    Friend WithEvents HeadingRule As RenlevoControls.HeadingLine
    Friend WithEvents PrimaryUnderline As RenlevoControls.HeadingUnderline
    Friend WithEvents SecondaryUnderline As RenlevoControls.HeadingUnderline
    Friend WithEvents CaptionLabel As RenlevoControls.LabelNC
    Friend WithEvents FooterLabel As RenlevoControls.LabelNC
    Friend WithEvents FilterCombo As RenlevoControls.ComboBoxNC
    Friend WithEvents SortCombo As RenlevoControls.ComboBoxNC
    Friend WithEvents HintLabel As RenlevoControls.LabelNC
    Friend WithEvents SplitButton01 As RenlevoControls.SplitButton
    Friend WithEvents SplitButton10 As RenlevoControls.SplitButton
    Friend WithEvents SplitButton11 As RenlevoControls.SplitButton
    Friend WithEvents SplitButton02 As RenlevoControls.SplitButton
    Friend WithEvents SplitButton06 As RenlevoControls.SplitButton
    Friend WithEvents SplitButton05 As RenlevoControls.SplitButton
    Friend WithEvents SplitButton09 As RenlevoControls.SplitButton
    Friend WithEvents OptionsSplitButton As RenlevoControls.SplitButton
    Friend WithEvents SplitButton04 As RenlevoControls.SplitButton
    Friend WithEvents SplitButton03 As RenlevoControls.SplitButton
    Friend WithEvents SplitButton08 As RenlevoControls.SplitButton
    Friend WithEvents SplitButton07 As RenlevoControls.SplitButton
    Friend WithEvents OutsideLine As RenlevoControls.SplitButton
    Friend WithEvents PrimarySplitButton As RenlevoControls.SplitButton
    Friend WithEvents SplitButtonA As RenlevoControls.SplitButton
    Friend WithEvents SplitAction As RenlevoControls.SplitButton
    Friend WithEvents PrintSplitButton As RenlevoControls.SplitButton
    Friend WithEvents SplitButton2 As RenlevoControls.SplitButton
    Friend WithEvents SplitButton12 As RenlevoControls.SplitButton
    Friend WithEvents SecondarySplitButton As RenlevoControls.SplitButton
    Friend WithEvents SplitButton1 As RenlevoControls.SplitButton
    Friend WithEvents PreviewLabels As RenlevoControls.CheckBoxNC
    Friend WithEvents DendroPicture As System.Windows.Forms.PictureBox
    Friend WithEvents YBar_SplitContainer As System.Windows.Forms.SplitContainer
    Friend WithEvents DendroBackGroundWrk As System.ComponentModel.BackgroundWorker
    Friend WithEvents FourthRadio As RenlevoControls.RadioButtonNC
    Friend WithEvents FirstRadio As RenlevoControls.RadioButtonNC
    Friend WithEvents ThirdRadio As RenlevoControls.RadioButtonNC
    Friend WithEvents SecondRadio As RenlevoControls.RadioButtonNC
    Friend WithEvents ButtonB As RenlevoControls.ButtonNC
    Friend WithEvents ButtonSlot09 As RenlevoControls.ButtonNC
    Friend WithEvents Button3 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonSlot10 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonC As RenlevoControls.ButtonNC
    Friend WithEvents ButtonSlot11 As RenlevoControls.ButtonNC
    Friend WithEvents CheckBoxNc6 As RenlevoControls.CheckBoxNC
    Friend WithEvents NcPanel09 As RenlevoControls.PanelNC
    Friend WithEvents CheckBoxNc7 As RenlevoControls.CheckBoxNC
    Friend WithEvents NcPanel08 As RenlevoControls.PanelNC
    Friend WithEvents CheckBoxNc9 As RenlevoControls.CheckBoxNC
    Friend WithEvents NcPanel07 As RenlevoControls.PanelNC
    Friend WithEvents CheckBoxNc8 As RenlevoControls.CheckBoxNC
    Friend WithEvents NcPanel06 As RenlevoControls.PanelNC
    Friend WithEvents NcCheckBox03 As RenlevoControls.CheckBoxNC
    Friend WithEvents NcPanel05 As RenlevoControls.PanelNC
    Friend WithEvents NcComboBox04 As RenlevoControls.ComboBoxNC
    Friend WithEvents NcCheckBox04 As RenlevoControls.CheckBoxNC
    Friend WithEvents NcPanel04 As RenlevoControls.PanelNC
    Friend WithEvents NcComboBox03 As RenlevoControls.ComboBoxNC
    Friend WithEvents NcCheckBox01 As RenlevoControls.CheckBoxNC
    Friend WithEvents NcPanel11 As RenlevoControls.PanelNC
    Friend WithEvents NcComboBox02 As RenlevoControls.ComboBoxNC
    Friend WithEvents NcCheckBox02 As RenlevoControls.CheckBoxNC
    Friend WithEvents NcPanel10 As RenlevoControls.PanelNC
    Friend WithEvents NcComboBox01 As RenlevoControls.ComboBoxNC
    Friend WithEvents ButtonNc4 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonNc6 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonNc7 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonNc5 As RenlevoControls.ButtonNC
    Friend WithEvents Button04 As RenlevoControls.ButtonNC
    Friend WithEvents Button06 As RenlevoControls.ButtonNC
    Friend WithEvents Button05 As RenlevoControls.ButtonNC
    Friend WithEvents Button03 As RenlevoControls.ButtonNC
    Friend WithEvents NcButton11 As RenlevoControls.ButtonNC
    Friend WithEvents NcButton09 As RenlevoControls.ButtonNC
    Friend WithEvents NcButton07 As RenlevoControls.ButtonNC
    Friend WithEvents NcButton05 As RenlevoControls.ButtonNC
    Friend WithEvents NcButton10 As RenlevoControls.ButtonNC
    Friend WithEvents NcButton08 As RenlevoControls.ButtonNC
    Friend WithEvents NcButton06 As RenlevoControls.ButtonNC
    Friend WithEvents NcButton04 As RenlevoControls.ButtonNC
    Friend WithEvents CheckBoxNc19 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxNc18 As RenlevoControls.CheckBoxNC
    Friend WithEvents Panel06 As RenlevoControls.PanelNC
    Friend WithEvents CheckBox13 As RenlevoControls.CheckBoxNC
    Friend WithEvents Panel03 As RenlevoControls.PanelNC
    Friend WithEvents CheckBoxNc17 As RenlevoControls.CheckBoxNC
    Friend WithEvents Panel05 As RenlevoControls.PanelNC
    Friend WithEvents ComboBoxNc8 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox02 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBoxNc9 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox01 As RenlevoControls.ComboBoxNC
    Friend WithEvents ButtonNc8 As RenlevoControls.ButtonNC
    Friend WithEvents Button02 As RenlevoControls.ButtonNC
    Friend WithEvents Button07 As RenlevoControls.ButtonNC
    Friend WithEvents Button13 As RenlevoControls.ButtonNC
    Friend WithEvents Button12 As RenlevoControls.ButtonNC
    Friend WithEvents Button14 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonNc9 As RenlevoControls.ButtonNC
    Friend WithEvents Button01 As RenlevoControls.ButtonNC
    Friend WithEvents Button16 As RenlevoControls.ButtonNC
    Friend WithEvents Button11 As RenlevoControls.ButtonNC
    Friend WithEvents Button08 As RenlevoControls.ButtonNC
    Friend WithEvents Button2 As RenlevoControls.ButtonNC
    Friend WithEvents TextBox1 As RenlevoControls.TextBoxNC
    Friend WithEvents TextBox3 As RenlevoControls.TextBoxNC
    Friend WithEvents TextBox2 As RenlevoControls.TextBoxNC
    Friend WithEvents SpinBox1 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox2 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox3 As RenlevoControls.SpinBoxNC
    Friend WithEvents ComboSlot01 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboSlot03 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboSlot02 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboSlot05 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboSlot07 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboSlot04 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboSlot06 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboSlot09 As RenlevoControls.ComboBoxNC
    Friend WithEvents Axis0MinLineComboBox As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboSlot08 As RenlevoControls.ComboBoxNC
    Friend WithEvents Axis0MaxLineComboBox As RenlevoControls.ComboBoxNC
    Friend WithEvents Axis0CrossComboBox As RenlevoControls.ComboBoxNC
    Friend WithEvents Axis1CrossComboBox As RenlevoControls.ComboBoxNC
    Friend WithEvents Axis3CrossComboBox As RenlevoControls.ComboBoxNC
    Friend WithEvents Axis2CrossComboBox As RenlevoControls.ComboBoxNC
    Friend WithEvents ExtraGridLineComboBox1 As RenlevoControls.ComboBoxNC
    Friend WithEvents ExtraGridLineComboBox2 As RenlevoControls.ComboBoxNC
    Friend WithEvents ExtraGridLineComboBox3 As RenlevoControls.ComboBoxNC
    Friend WithEvents ExtraGridLineComboBox4 As RenlevoControls.ComboBoxNC
    Friend WithEvents CheckBoxNc21 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxNc20 As RenlevoControls.CheckBoxNC
    Friend WithEvents Panel07 As RenlevoControls.PanelNC
    Friend WithEvents CheckBox08 As RenlevoControls.CheckBoxNC
    Friend WithEvents Panel062 As RenlevoControls.PanelNC
    Friend WithEvents CheckBox07 As RenlevoControls.CheckBoxNC
    Friend WithEvents Panel04 As RenlevoControls.PanelNC
    Friend WithEvents ButtonSlot03 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonSlot02 As RenlevoControls.ButtonNC
    Friend WithEvents CheckBox06 As RenlevoControls.CheckBoxNC
    Friend WithEvents Panel01 As RenlevoControls.PanelNC
    Friend WithEvents CheckBox05 As RenlevoControls.CheckBoxNC
    Friend WithEvents Panel082 As RenlevoControls.PanelNC
    Friend WithEvents CheckBox10 As RenlevoControls.CheckBoxNC
    Friend WithEvents Panel09 As RenlevoControls.PanelNC
    Friend WithEvents CheckBox09 As RenlevoControls.CheckBoxNC
    Friend WithEvents Panel022 As RenlevoControls.PanelNC
    Friend WithEvents ButtonNc13 As RenlevoControls.ButtonNC
    Friend WithEvents Button15 As RenlevoControls.ButtonNC
    Friend WithEvents Button17 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonNc14 As RenlevoControls.ButtonNC
    Friend WithEvents CancelNcButton As RenlevoControls.ButtonNC
    Friend WithEvents OkButton As RenlevoControls.ButtonNC
    Friend WithEvents CheckBox02 As RenlevoControls.CheckBoxNC
    Friend WithEvents NcPanel15 As RenlevoControls.PanelNC
    Friend WithEvents CheckBox01 As RenlevoControls.CheckBoxNC
    Friend WithEvents NcPanel13 As RenlevoControls.PanelNC
    Friend WithEvents CheckBox04 As RenlevoControls.CheckBoxNC
    Friend WithEvents NcPanel14 As RenlevoControls.PanelNC
    Friend WithEvents CheckBox03 As RenlevoControls.CheckBoxNC
    Friend WithEvents NcPanel12 As RenlevoControls.PanelNC
    Friend WithEvents CheckBox12 As RenlevoControls.CheckBoxNC
    Friend WithEvents Panel10 As RenlevoControls.PanelNC
    Friend WithEvents CheckBox11 As RenlevoControls.CheckBoxNC
    Friend WithEvents Panel08 As RenlevoControls.PanelNC
    Friend WithEvents ButtonNc11 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonNc12 As RenlevoControls.ButtonNC
    Friend WithEvents NcButton02 As RenlevoControls.ButtonNC
    Friend WithEvents Button18 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonNc10 As RenlevoControls.ButtonNC
    Friend WithEvents NcButton03 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonSlot01 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonSlot04 As RenlevoControls.ButtonNC
    Friend WithEvents TextBox5 As RenlevoControls.TextBoxNC
    Friend WithEvents TextBox4 As RenlevoControls.TextBoxNC
    Friend WithEvents ButtonSlot06 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonSlot05 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonSlot08 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonSlot07 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonSlot13 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonSlot12 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonSlot15 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonSlot14 As RenlevoControls.ButtonNC
    Friend WithEvents PlotAreaFrameCheck As RenlevoControls.CheckBoxNC
    Friend WithEvents PlotAreaFramePanel As RenlevoControls.PanelNC
    Friend WithEvents PlotAreaFillCheck As RenlevoControls.CheckBoxNC
    Friend WithEvents PlotAreaFillPanel As RenlevoControls.PanelNC
    Friend WithEvents DataWindowFillCheck As RenlevoControls.CheckBoxNC
    Friend WithEvents DataWindowFillPanel As RenlevoControls.PanelNC
    Friend WithEvents PlotAreaFrameBut As RenlevoControls.SplitButton
    Friend WithEvents SpinBoxNC03 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxNC01 As RenlevoControls.SpinBoxNC
    Friend WithEvents CountSpinBox As RenlevoControls.SpinBoxNC
    Friend WithEvents NcSpinBox01 As RenlevoControls.SpinBoxNC
    Friend WithEvents NcSpinBox02 As RenlevoControls.SpinBoxNC
    Friend WithEvents NcSpinBox04 As RenlevoControls.SpinBoxNC
    Friend WithEvents NcSpinBox03 As RenlevoControls.SpinBoxNC
    Friend WithEvents ExitButton As RenlevoControls.ButtonNC
    Friend WithEvents BrowseButton As RenlevoControls.ButtonNC
    Friend WithEvents ColorCheckBox As RenlevoControls.CheckBoxNC
    Friend WithEvents ResultPanel As RenlevoControls.PanelNC
    Friend WithEvents GridCheckBox As RenlevoControls.CheckBoxNC
    Friend WithEvents MainPanel As RenlevoControls.PanelNC
    Friend WithEvents ShowCheckBox As RenlevoControls.CheckBoxNC
    Friend WithEvents EnableCheckBox As RenlevoControls.CheckBoxNC
    Friend WithEvents FooterPanel As RenlevoControls.PanelNC
    Friend WithEvents StepSpinBox As RenlevoControls.SpinBoxNC
    Friend WithEvents MaxValueSpinBox As RenlevoControls.SpinBoxNC
    Friend WithEvents PanelThree As RenlevoControls.PanelNC
    Friend WithEvents Panel102 As RenlevoControls.PanelNC
    Friend WithEvents PanelEleven As RenlevoControls.PanelNC
    Friend WithEvents Button09 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonControl1 As RenlevoControls.ButtonNC
    Friend WithEvents PanelControl7 As RenlevoControls.PanelNC
    Friend WithEvents CheckBoxControl7 As RenlevoControls.CheckBoxNC
    Friend WithEvents PanelControl8 As RenlevoControls.PanelNC
    Friend WithEvents CheckBoxNc5 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxNC01 As RenlevoControls.CheckBoxNC
    Friend WithEvents Panel42 As RenlevoControls.PanelNC
    Friend WithEvents ShowLabelsCheckBox2 As RenlevoControls.CheckBoxNC
    Friend WithEvents ChartPanel2 As RenlevoControls.PanelNC
    Friend WithEvents CheckBoxControl4 As RenlevoControls.CheckBoxNC
    Friend WithEvents PanelControl5 As RenlevoControls.PanelNC
    Friend WithEvents CheckBoxControl6 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxControl2 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxControl3 As RenlevoControls.CheckBoxNC
    Friend WithEvents ComboBoxNc3 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBoxControl8 As RenlevoControls.ComboBoxNC
    Friend WithEvents ButtonNc3 As RenlevoControls.ButtonNC
    Friend WithEvents Button4 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonA As RenlevoControls.ButtonNC
    Friend WithEvents Button6 As RenlevoControls.ButtonNC
    Friend WithEvents Button5 As RenlevoControls.ButtonNC
    Friend WithEvents Button8 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonFour As RenlevoControls.ButtonNC
    Friend WithEvents Button7 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonThree As RenlevoControls.ButtonNC
    Friend WithEvents ButtonTwo As RenlevoControls.ButtonNC
    Friend WithEvents ButtonSix As RenlevoControls.ButtonNC
    Friend WithEvents ButtonOne As RenlevoControls.ButtonNC
    Friend WithEvents ButtonFive As RenlevoControls.ButtonNC
    Friend WithEvents DepthSpinBox As RenlevoControls.SpinBoxNC
    Friend WithEvents FontSizeSpinBox As RenlevoControls.SpinBoxNC
    Friend WithEvents ExtraLegendButton As RenlevoControls.ButtonNC
    Friend WithEvents DepthSpinBox2 As RenlevoControls.SpinBoxNC
    Friend WithEvents ModeComboBox As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBoxControl3 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBoxControl2 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBoxControl4 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBoxControl5 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBoxControl6 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBoxControl7 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBoxControl1 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox1 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox2 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBoxTwo As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBoxOne As RenlevoControls.ComboBoxNC
    Friend WithEvents ActiveOnlyComboBox As RenlevoControls.ComboBoxNC
    Friend WithEvents PanelNine As RenlevoControls.PanelNC
    Friend WithEvents SpinBox4 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxB As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxControl10 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxControl9 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxThree As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxFour As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxTwo As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxOne As RenlevoControls.SpinBoxNC
    Friend WithEvents TextBox6 As RenlevoControls.TextBoxNC
    Friend WithEvents TextBoxOne As RenlevoControls.TextBoxNC
    Friend WithEvents TextBoxTwo As RenlevoControls.TextBoxNC
    Friend WithEvents CheckBox1 As RenlevoControls.CheckBoxNC
    Friend WithEvents Panel9 As RenlevoControls.PanelNC
    Friend WithEvents Panel7 As RenlevoControls.PanelNC
    Friend WithEvents CheckBoxControl1 As RenlevoControls.CheckBoxNC
    Friend WithEvents PanelControl4 As RenlevoControls.PanelNC
    Friend WithEvents CheckBoxFour As RenlevoControls.CheckBoxNC
    Friend WithEvents PanelSeven As RenlevoControls.PanelNC
    Friend WithEvents CheckBoxThree As RenlevoControls.CheckBoxNC
    Friend WithEvents PanelSix As RenlevoControls.PanelNC
    Friend WithEvents CheckBoxTwo As RenlevoControls.CheckBoxNC
    Friend WithEvents PanelFive As RenlevoControls.PanelNC
    Friend WithEvents CheckBoxOne As RenlevoControls.CheckBoxNC
    Friend WithEvents PanelFour As RenlevoControls.PanelNC
    Friend WithEvents CheckBoxSix As RenlevoControls.CheckBoxNC
    Friend WithEvents PanelThirteen As RenlevoControls.PanelNC
    Friend WithEvents CheckBoxFive As RenlevoControls.CheckBoxNC
    Friend WithEvents PanelTwelve As RenlevoControls.PanelNC
    Friend WithEvents CheckBoxControl5 As RenlevoControls.CheckBoxNC
    Friend WithEvents PanelControl6 As RenlevoControls.PanelNC
    Friend WithEvents SpinBoxControl8 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxControl7 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxControl6 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxControl5 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxControl4 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxControl11 As RenlevoControls.SpinBoxNC
    Friend WithEvents LeafSpacingSpinBox As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxControl1 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxControl2 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxControl3 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxFive As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxSix As RenlevoControls.SpinBoxNC
    Friend WithEvents MinValueSpinBox As RenlevoControls.SpinBoxNC
    Friend WithEvents ScaleSpinBox As RenlevoControls.SpinBoxNC
    Friend WithEvents TextBoxD As RenlevoControls.TextBoxNC
    Friend WithEvents TextBoxB As RenlevoControls.TextBoxNC
    Friend WithEvents TextBoxC As RenlevoControls.TextBoxNC
    Friend WithEvents TextBoxA As RenlevoControls.TextBoxNC
    Friend WithEvents CheckBoxNc13 As RenlevoControls.CheckBoxNC
    Friend WithEvents Panel02 As RenlevoControls.PanelNC
    Friend WithEvents CheckBoxNc15 As RenlevoControls.CheckBoxNC
    Friend WithEvents NcPanel16 As RenlevoControls.PanelNC
    Friend WithEvents CheckBoxNc14 As RenlevoControls.CheckBoxNC
    Friend WithEvents Panel20 As RenlevoControls.PanelNC
    Friend WithEvents CheckBoxNc12 As RenlevoControls.CheckBoxNC
    Friend WithEvents Panel18 As RenlevoControls.PanelNC
    Friend WithEvents CheckBoxNc10 As RenlevoControls.CheckBoxNC
    Friend WithEvents ShowLabelsCheckBox As RenlevoControls.CheckBoxNC
    Friend WithEvents ChartPanel As RenlevoControls.PanelNC
    Friend WithEvents CheckBoxNc11 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxNc16 As RenlevoControls.CheckBoxNC
    Friend WithEvents Panel22 As RenlevoControls.PanelNC
    Friend WithEvents CollapseButton As RenlevoControls.ButtonNC
    Friend WithEvents OptionsPanel As RenlevoControls.PanelNC
    Friend WithEvents PreviewPanel As RenlevoControls.PanelNC
    Friend WithEvents MainSplitContainer As System.Windows.Forms.SplitContainer
    Friend WithEvents PGBackgroundWorker As System.ComponentModel.BackgroundWorker
    Friend WithEvents RENLEVOPictMain As System.Windows.Forms.PictureBox
    Friend WithEvents btnMax As RenlevoControls.ButtonNC
    Friend WithEvents GoodPanel As RenlevoControls.PanelNC
    Friend WithEvents buttonPanel As RenlevoControls.PanelNC
    Friend WithEvents MaxRestorePanel As System.Windows.Forms.SplitContainer
    Friend WithEvents SaveButton2 As RenlevoControls.ButtonNC
    Friend WithEvents tbLegend As RenlevoControls.CheckBoxNC
    Friend WithEvents picLegend As System.Windows.Forms.PictureBox
    Friend WithEvents TreePanel As RenlevoControls.PanelNC
    Friend WithEvents RunButton As RenlevoControls.ButtonOrange
    Friend WithEvents HelpMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ButtonOrange01 As RenlevoControls.ButtonOrange
    Friend WithEvents ActionButton As RenlevoControls.ButtonNC
    Friend WithEvents AutoCheckBox As RenlevoControls.CheckBoxNC
    Friend WithEvents TopHeadingLine As RenlevoControls.HeadingLine
    Friend WithEvents ContentSplitter As System.Windows.Forms.SplitContainer
    Friend WithEvents RectangleBorder As Microsoft.VisualBasic.PowerPacks.RectangleShape
    Friend WithEvents OuterShapeContainer As Microsoft.VisualBasic.PowerPacks.ShapeContainer
    Friend WithEvents InnerShapeContainer As Microsoft.VisualBasic.PowerPacks.ShapeContainer
    Friend WithEvents ShapeGroupBack As Microsoft.VisualBasic.PowerPacks.ShapeContainer
    Friend WithEvents ButtonOrange03 As RenlevoControls.ButtonOrange
    Friend WithEvents chkShowClusterFill As RenlevoControls.CheckBoxNC
    Friend WithEvents PanelNode As RenlevoControls.PanelNC
    Friend WithEvents chkShowClusterLine As RenlevoControls.CheckBoxNC
    Friend WithEvents PanelClusterLine As RenlevoControls.PanelNC
    Friend WithEvents chkShowNonClusterLine As RenlevoControls.CheckBoxNC
    Friend WithEvents PanelNonClusterLine As RenlevoControls.PanelNC
    Friend WithEvents chkShowNonClusterFill As RenlevoControls.CheckBoxNC
    Friend WithEvents PanelNonClusterFill As RenlevoControls.PanelNC
    Friend WithEvents chkBackgroundFrame As RenlevoControls.CheckBoxNC
    Friend WithEvents PanelBackgroundFrame As RenlevoControls.PanelNC
    Friend WithEvents chkBackgroundFill As RenlevoControls.CheckBoxNC
    Friend WithEvents PanelBackgroundFill As RenlevoControls.PanelNC
    Friend WithEvents chkInteriorFill As RenlevoControls.CheckBoxNC
    Friend WithEvents PanelInteriorFill As RenlevoControls.PanelNC
    Friend WithEvents chkAllTextLabel As RenlevoControls.CheckBoxNC
    Friend WithEvents PanelAllTextLabel As RenlevoControls.LabelNC
    Friend WithEvents chkXTextLabel As RenlevoControls.CheckBoxNC
    Friend WithEvents PanelXTextLabel As RenlevoControls.LabelNC
    Friend WithEvents chkYTextLabel As RenlevoControls.CheckBoxNC
    Friend WithEvents PanelYTextLabel As RenlevoControls.LabelNC
    Friend WithEvents chkZTextLabel As RenlevoControls.CheckBoxNC
    Friend WithEvents PanelZTextLabel As RenlevoControls.LabelNC
    Friend WithEvents chkXLines As RenlevoControls.CheckBoxNC
    Friend WithEvents PanelXLines As RenlevoControls.PanelNC
    Friend WithEvents chkYLines As RenlevoControls.CheckBoxNC
    Friend WithEvents PanelYLines As RenlevoControls.PanelNC
    Friend WithEvents chkZLines As RenlevoControls.CheckBoxNC
    Friend WithEvents PanelZLines As RenlevoControls.PanelNC
    Friend WithEvents chkWLines As RenlevoControls.CheckBoxNC
    Friend WithEvents PanelWLines As RenlevoControls.PanelNC
    Friend WithEvents chkXRef As RenlevoControls.CheckBoxNC
    Friend WithEvents PanelXRef As RenlevoControls.PanelNC
    Friend WithEvents chkYRef As RenlevoControls.CheckBoxNC
    Friend WithEvents PanelYRef As RenlevoControls.PanelNC
    Friend WithEvents chkZRef As RenlevoControls.CheckBoxNC
    Friend WithEvents PanelZRef As RenlevoControls.PanelNC
    Friend WithEvents chkWRef As RenlevoControls.CheckBoxNC
    Friend WithEvents PanelWRef As RenlevoControls.PanelNC
    Friend WithEvents chkXMajor As RenlevoControls.CheckBoxNC
    Friend WithEvents PanelXMajor As RenlevoControls.PanelNC
    Friend WithEvents chkYMajor As RenlevoControls.CheckBoxNC
    Friend WithEvents PanelYMajor As RenlevoControls.PanelNC
    Friend WithEvents chkZMajor As RenlevoControls.CheckBoxNC
    Friend WithEvents PanelZMajor As RenlevoControls.PanelNC
    Friend WithEvents chkWMajor As RenlevoControls.CheckBoxNC
    Friend WithEvents PanelWMajor As RenlevoControls.PanelNC
    Friend WithEvents chkXMinor As RenlevoControls.CheckBoxNC
    Friend WithEvents PanelXMinor As RenlevoControls.PanelNC
    Friend WithEvents chkYMinor As RenlevoControls.CheckBoxNC
    Friend WithEvents PanelYMinor As RenlevoControls.PanelNC
    Friend WithEvents chkWGridMajor As RenlevoControls.CheckBoxNC
    Friend WithEvents PanelWGridMajor As RenlevoControls.PanelNC
    Friend WithEvents chkZGridMinor As RenlevoControls.CheckBoxNC
    Friend WithEvents PanelZGridMinor As RenlevoControls.PanelNC
    Friend WithEvents chkXGridMajor As RenlevoControls.CheckBoxNC
    Friend WithEvents PanelXGridMajor As RenlevoControls.PanelNC
    Friend WithEvents chkXGridMinor As RenlevoControls.CheckBoxNC
    Friend WithEvents PanelXGridMinor As RenlevoControls.PanelNC
    Friend WithEvents chkGridLines1_1 As RenlevoControls.CheckBoxNC
    Friend WithEvents PanelGridLines1_1 As RenlevoControls.PanelNC
    Friend WithEvents chkGridLines2_1 As RenlevoControls.CheckBoxNC
    Friend WithEvents PanelGridLines2_1 As RenlevoControls.PanelNC
    Friend WithEvents chkGridLines1_2 As RenlevoControls.CheckBoxNC
    Friend WithEvents PanelGridLines1_2 As RenlevoControls.PanelNC
    Friend WithEvents chkGridLines2_2 As RenlevoControls.CheckBoxNC
    Friend WithEvents PanelGridLines2_2 As RenlevoControls.PanelNC
    Friend WithEvents chkShowLegend As RenlevoControls.CheckBoxNC
    Friend WithEvents chkLegendTextLabel As RenlevoControls.CheckBoxNC
    Friend WithEvents PanelLegendTextLabel As RenlevoControls.LabelNC
    Friend WithEvents chkLegendTextLabel2 As RenlevoControls.CheckBoxNC
    Friend WithEvents PanelLegendTextLabel2 As RenlevoControls.LabelNC
    Friend WithEvents chkShowLegendFrame As RenlevoControls.CheckBoxNC
    Friend WithEvents PanelShowLegendFrame As RenlevoControls.PanelNC
    Friend WithEvents chkShowLegendFill As RenlevoControls.CheckBoxNC
    Friend WithEvents PanelLegendFill As RenlevoControls.PanelNC
    Friend WithEvents chkGroupNewColumn As RenlevoControls.CheckBoxNC
    Friend WithEvents cboGroups As RenlevoControls.ComboBoxNC
    Friend WithEvents chkVNewColumn As RenlevoControls.CheckBoxNC
    Friend WithEvents cboVariables As RenlevoControls.ComboBoxNC
    Friend WithEvents chkSNewColumn As RenlevoControls.CheckBoxNC
    Friend WithEvents cboColCat As RenlevoControls.ComboBoxNC
    Friend WithEvents chkGroupVertSpace As RenlevoControls.CheckBoxNC
    Friend WithEvents PanelGroupVertSpace As RenlevoControls.PanelNC
    Friend WithEvents chkVertSpace As RenlevoControls.CheckBoxNC
    Friend WithEvents PanelVertSpace As RenlevoControls.PanelNC
    Friend WithEvents chkSVertSpace As RenlevoControls.CheckBoxNC
    Friend WithEvents PanelSVertSpace As RenlevoControls.PanelNC
    Friend WithEvents chkGroupCustomTitle As RenlevoControls.CheckBoxNC
    Friend WithEvents PanelGroupCustomTitle As RenlevoControls.PanelNC
    Friend WithEvents chkVCustomTitle As RenlevoControls.CheckBoxNC
    Friend WithEvents PanelVCustomTitle As RenlevoControls.PanelNC
    Friend WithEvents chkSCustomTitle As RenlevoControls.CheckBoxNC
    Friend WithEvents PanelSCustomTitle As RenlevoControls.PanelNC
    Friend WithEvents chkShowGroups As RenlevoControls.CheckBoxNC
    Friend WithEvents panelshowgroups As RenlevoControls.PanelNC
    Friend WithEvents PanelGroups2 As RenlevoControls.PanelNC
    Friend WithEvents chkGrouptGroupCustomFont As RenlevoControls.CheckBoxNC
    Friend WithEvents PanelGroupCustomFont As RenlevoControls.PanelNC
    Friend WithEvents chkGroupCustomLabel As RenlevoControls.CheckBoxNC
    Friend WithEvents PanelGroupCustomLabel As RenlevoControls.LabelNC
    Friend WithEvents chkGroupCustomFil As RenlevoControls.CheckBoxNC
    Friend WithEvents PanelGroupCustomFillLen As RenlevoControls.PanelNC
    Friend WithEvents chkGroupCustomSize As RenlevoControls.CheckBoxNC
    Friend WithEvents PanelGroupCustomSize As RenlevoControls.PanelNC
    Friend WithEvents chkVCustomFont As RenlevoControls.CheckBoxNC
    Friend WithEvents PanelVCustomFont As RenlevoControls.PanelNC
    Friend WithEvents chkVCustomLayout As RenlevoControls.CheckBoxNC
    Friend WithEvents PanelVCustomFillLen As RenlevoControls.PanelNC
    Friend WithEvents chkVCustomSize As RenlevoControls.CheckBoxNC
    Friend WithEvents PanelVCustomSize As RenlevoControls.PanelNC
    Friend WithEvents chkVCustomLength As RenlevoControls.CheckBoxNC
    Friend WithEvents PanelVCustomLength As RenlevoControls.PanelNC
    Friend WithEvents chkSCustomFont As RenlevoControls.CheckBoxNC
    Friend WithEvents PanelSCustomFont As RenlevoControls.PanelNC
    Friend WithEvents chkSCustomLayout As RenlevoControls.CheckBoxNC
    Friend WithEvents PanelSCustomFillLayout As RenlevoControls.PanelNC
    Friend WithEvents chkSCustomSize As RenlevoControls.CheckBoxNC
    Friend WithEvents PanelSCustomSize As RenlevoControls.PanelNC
    Friend WithEvents chk1stTitleTextLabel As RenlevoControls.CheckBoxNC
    Friend WithEvents Panel1stTitleTextLabel As RenlevoControls.LabelNC
    Friend WithEvents chk2ndTitleTextLabel As RenlevoControls.CheckBoxNC
    Friend WithEvents Panel2ndTitleTextLabel As RenlevoControls.LabelNC
    Friend WithEvents chk1stTitleTextLabel3 As RenlevoControls.CheckBoxNC
    Friend WithEvents Panel1stTitleTextLabel3 As RenlevoControls.LabelNC
    Friend WithEvents chk2ndTitleTextLabel3 As RenlevoControls.CheckBoxNC
    Friend WithEvents Panel2ndTitleTextLabel3 As RenlevoControls.LabelNC
    Friend WithEvents chk1stTitleTextLabel1 As RenlevoControls.CheckBoxNC
    Friend WithEvents Panel1stTitleTextLabel1 As RenlevoControls.LabelNC
    Friend WithEvents chk2ndTitleTextLabel1 As RenlevoControls.CheckBoxNC
    Friend WithEvents Panel2ndTitleTextLabel1 As RenlevoControls.LabelNC
    Friend WithEvents chk1stTitleTextLabel4 As RenlevoControls.CheckBoxNC
    Friend WithEvents Panel1stTitleTextLabel4 As RenlevoControls.LabelNC
    Friend WithEvents chk2ndTitleTextLabel4 As RenlevoControls.CheckBoxNC
    Friend WithEvents Panel2ndTitleTextLabel4 As RenlevoControls.LabelNC
    Friend WithEvents ListSlot01 As RenlevoControls.ListBoxNC
    Friend WithEvents ListSlot02 As RenlevoControls.ListBoxNC
    Friend WithEvents LevelButton As RenlevoControls.ButtonNC
    Friend WithEvents BackgroundFrameButton As RenlevoControls.SplitButton
    Friend WithEvents RadioButtonM As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioButtonL As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioButtonK As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioButtonD As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioButtonA As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioButtonU As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioButtonT As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioButtonG As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioButtonC As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioButtonS As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioButtonR As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioButtonQ As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioButtonF As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioButtonB As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioButtonP As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioButtonO As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioButtonN As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioButtonE As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioButtonJ As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioButtonI As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioButtonH As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioButtonFour As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioButtonThree As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioButtonTwo As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioButtonOne As RenlevoControls.RadioButtonNC
    Friend WithEvents PanelG As RenlevoControls.PanelNC
    Friend WithEvents HeadingUnderline3 As RenlevoControls.HeadingUnderline
    Friend WithEvents TabPageB As System.Windows.Forms.TabPage
    Friend WithEvents PanelSlot03 As RenlevoControls.PanelNC
    Friend WithEvents CancelButton As RenlevoControls.ButtonNC
    Friend WithEvents HeadingLabelLine As RenlevoControls.LabelNC
    Friend WithEvents MaxOS As RenlevoControls.TextBoxNC
    Friend WithEvents MinOS As RenlevoControls.TextBoxNC
    Friend WithEvents AxisCrossCombo3 As RenlevoControls.ComboBoxNC
    Friend WithEvents AxisCrossCombo2 As RenlevoControls.ComboBoxNC
    Friend WithEvents AxisCrossCombo0 As RenlevoControls.ComboBoxNC
    Friend WithEvents AxisCrossCombo1 As RenlevoControls.ComboBoxNC
    Friend WithEvents Line1T1 As RenlevoControls.TextBoxNC
    Friend WithEvents Line1T2 As RenlevoControls.TextBoxNC
    Friend WithEvents Line2T1 As RenlevoControls.TextBoxNC
    Friend WithEvents Line2T2 As RenlevoControls.TextBoxNC

    Friend Function GetComboSlot01() As RenlevoControls.ComboBoxNC
        Return ComboSlot01
    End Function
    Friend Function GetSplitButtonA() As RenlevoControls.SplitButton
        Return SplitButtonA
    End Function
    Friend Function GetRadioButtonM() As RenlevoControls.RadioButtonNC
        Return RadioButtonM
    End Function
    Friend Function GetRadioButtonL() As RenlevoControls.RadioButtonNC
        Return RadioButtonL
    End Function
    Friend Function GetRadioButtonK() As RenlevoControls.RadioButtonNC
        Return RadioButtonK
    End Function
    Friend Function GetRadioButtonD() As RenlevoControls.RadioButtonNC
        Return RadioButtonD
    End Function
    Friend Function GetRadioButtonA() As RenlevoControls.RadioButtonNC
        Return RadioButtonA
    End Function
    Friend Function GetRadioButtonU() As RenlevoControls.RadioButtonNC
        Return RadioButtonU
    End Function
    Friend Function GetRadioButtonT() As RenlevoControls.RadioButtonNC
        Return RadioButtonT
    End Function
    Friend Function GetRadioButtonG() As RenlevoControls.RadioButtonNC
        Return RadioButtonG
    End Function
    Friend Function GetRadioButtonC() As RenlevoControls.RadioButtonNC
        Return RadioButtonC
    End Function
    Friend Function GetRadioButtonS() As RenlevoControls.RadioButtonNC
        Return RadioButtonS
    End Function
    Friend Function GetRadioButtonR() As RenlevoControls.RadioButtonNC
        Return RadioButtonR
    End Function
    Friend Function GetRadioButtonQ() As RenlevoControls.RadioButtonNC
        Return RadioButtonQ
    End Function
    Friend Function GetRadioButtonF() As RenlevoControls.RadioButtonNC
        Return RadioButtonF
    End Function
    Friend Function GetRadioButtonB() As RenlevoControls.RadioButtonNC
        Return RadioButtonB
    End Function
    Friend Function GetRadioButtonP() As RenlevoControls.RadioButtonNC
        Return RadioButtonP
    End Function
    Friend Function GetRadioButtonO() As RenlevoControls.RadioButtonNC
        Return RadioButtonO
    End Function
    Friend Function GetRadioButtonN() As RenlevoControls.RadioButtonNC
        Return RadioButtonN
    End Function
    Friend Function GetRadioButtonE() As RenlevoControls.RadioButtonNC
        Return RadioButtonE
    End Function
    Friend Function GetRadioButtonJ() As RenlevoControls.RadioButtonNC
        Return RadioButtonJ
    End Function
    Friend Function GetRadioButtonI() As RenlevoControls.RadioButtonNC
        Return RadioButtonI
    End Function
    Friend Function GetRadioButtonH() As RenlevoControls.RadioButtonNC
        Return RadioButtonH
    End Function
    Friend Function GetRadioButtonFour() As RenlevoControls.RadioButtonNC
        Return RadioButtonFour
    End Function
    Friend Function GetRadioButtonThree() As RenlevoControls.RadioButtonNC
        Return RadioButtonThree
    End Function
    Friend Function GetRadioButtonTwo() As RenlevoControls.RadioButtonNC
        Return RadioButtonTwo
    End Function
    Friend Function GetRadioButtonOne() As RenlevoControls.RadioButtonNC
        Return RadioButtonOne
    End Function
    Friend Function GetTextBox6() As RenlevoControls.TextBoxNC
        Return TextBox6
    End Function
    Friend Function GetSpinBoxB() As RenlevoControls.SpinBoxNC
        Return SpinBoxB
    End Function
    Friend Function GetPanelG() As RenlevoControls.PanelNC
        Return PanelG
    End Function
    Friend Function GetTextBoxD() As RenlevoControls.TextBoxNC
        Return TextBoxD
    End Function
    Friend Function GetTextBoxB() As RenlevoControls.TextBoxNC
        Return TextBoxB
    End Function
    Friend Function GetTextBoxC() As RenlevoControls.TextBoxNC
        Return TextBoxC
    End Function
    Friend Function GetTextBoxA() As RenlevoControls.TextBoxNC
        Return TextBoxA
    End Function
    Friend Function GetPanel1() As RenlevoControls.PanelNC
        Return Panel1
    End Function
    Friend Function GetTextBox1() As RenlevoControls.TextBoxNC
        Return TextBox1
    End Function
    Friend Function GetTextBox3() As RenlevoControls.TextBoxNC
        Return TextBox3
    End Function
    Friend Function GetTextBox2() As RenlevoControls.TextBoxNC
        Return TextBox2
    End Function
    Friend Function GetSpinBox1() As RenlevoControls.SpinBoxNC
        Return SpinBox1
    End Function
    Friend Function GetSpinBox2() As RenlevoControls.SpinBoxNC
        Return SpinBox2
    End Function
    Friend Function GetSpinBox3() As RenlevoControls.SpinBoxNC
        Return SpinBox3
    End Function
    Friend Function GetPanelThree() As RenlevoControls.PanelNC
        Return PanelThree
    End Function
    Friend Function GetTextBoxOne() As RenlevoControls.TextBoxNC
        Return TextBoxOne
    End Function
    Friend Function GetSpinBoxTwo() As RenlevoControls.SpinBoxNC
        Return SpinBoxTwo
    End Function
    Friend Function GetSpinBoxOne() As RenlevoControls.SpinBoxNC
        Return SpinBoxOne
    End Function
    Friend Function GetPanelEleven() As RenlevoControls.PanelNC
        Return PanelEleven
    End Function
    Friend Function GetTextBoxTwo() As RenlevoControls.TextBoxNC
        Return TextBoxTwo
    End Function
    Friend Function GetSpinBoxControl9() As RenlevoControls.SpinBoxNC
        Return SpinBoxControl9
    End Function
    Friend Function GetPanel2() As RenlevoControls.PanelNC
        Return Panel2
    End Function
    Friend Function GetTextBox5() As RenlevoControls.TextBoxNC
        Return TextBox5
    End Function
    Friend Function GetTextBox4() As RenlevoControls.TextBoxNC
        Return TextBox4
    End Function
    Friend Function GetListSlot02() As RenlevoControls.ListBoxNC
        Return ListSlot02
    End Function
    Friend Function GetListSlot01() As RenlevoControls.ListBoxNC
        Return ListSlot01
    End Function

    'NOTE: The following procedure is required by the Windows Form Designer
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me._components = New System.ComponentModel.Container()
        Me.panelNC44 = New RenlevoControls.PanelNC()
        Me.panelNC42 = New RenlevoControls.PanelNC()
        Me.panelNC47 = New RenlevoControls.PanelNC()
        Me.panelNC46 = New RenlevoControls.PanelNC()
        Me.panelNC51 = New RenlevoControls.PanelNC()
        Me.panelNC49 = New RenlevoControls.PanelNC()
        Me.panelNC53 = New RenlevoControls.PanelNC()
        Me.panelNC61 = New RenlevoControls.PanelNC()
        Me.panelNC62 = New RenlevoControls.PanelNC()
        Me.panelNC65 = New RenlevoControls.PanelNC()
        Me.panelNC64 = New RenlevoControls.PanelNC()
        Me.panelNC63 = New RenlevoControls.PanelNC()
        Me.tabButton_15 = New RenlevoControls.ButtonOrange()
        Me.tabButton_14 = New RenlevoControls.ButtonOrange()
        Me.tabButton_13 = New RenlevoControls.ButtonOrange()
        Me.tabPage_13 = New System.Windows.Forms.TabPage()
        Me.tabPage_14 = New System.Windows.Forms.TabPage()
        Me.tabPage_15 = New System.Windows.Forms.TabPage()
        Me.tabPanel_13 = New RenlevoControls.PanelLabelTop()
        Me.tabPanel_14 = New RenlevoControls.PanelLabelTop()
        Me.tabPanel_15 = New RenlevoControls.PanelLabelTop()
        Me.panelNC2 = New RenlevoControls.PanelNC()
        Me.headingUnderline5 = New RenlevoControls.HeadingUnderline()
        Me.panelNC3 = New RenlevoControls.PanelNC()
        Me.headingUnderline15 = New RenlevoControls.HeadingUnderline()
        Me.panelNC23 = New RenlevoControls.PanelNC()
        Me.headingUnderline19 = New RenlevoControls.HeadingUnderline()
        Me.panelNC48 = New RenlevoControls.PanelNC()
        Me.headingUnderline22 = New RenlevoControls.HeadingUnderline()
        Me.panelNC69 = New RenlevoControls.PanelNC()
        Me.headingUnderline26 = New RenlevoControls.HeadingUnderline()
        Me.panelNC74 = New RenlevoControls.PanelNC()
        Me.headingUnderline29 = New RenlevoControls.HeadingUnderline()
        Me.panelNC5 = New RenlevoControls.PanelNC()
        Me.headingUnderline36 = New RenlevoControls.HeadingUnderline()
        Me.panelNC77 = New RenlevoControls.PanelNC()
        Me.headingUnderline37 = New RenlevoControls.HeadingUnderline()
        Me.tabButton_16 = New RenlevoControls.ButtonOrange()
        Me.tabPage_16 = New System.Windows.Forms.TabPage()
        Me.tabPanel_16 = New RenlevoControls.PanelLabelTop()
        Me.labelNC10 = New RenlevoControls.LabelNC()
        Me.panelNC106 = New RenlevoControls.PanelNC()
        Me.headingUnderline46 = New RenlevoControls.HeadingUnderline()
        Me.labelNC11 = New RenlevoControls.LabelNC()
        Me.labelNC16 = New RenlevoControls.LabelNC()
        Me.headingUnderline42 = New RenlevoControls.HeadingUnderline()
        Me.spin_IntTransparency = New RenlevoControls.SpinBoxNC()
        Me.spin_BGTransparency = New RenlevoControls.SpinBoxNC()
        Me.label20 = New RenlevoControls.LabelNC()
        Me.headingUnderline44 = New RenlevoControls.HeadingUnderline()
        Me.label162 = New RenlevoControls.LabelNC()
        Me.label163 = New RenlevoControls.LabelNC()
        Me.headingUnderline43 = New RenlevoControls.HeadingUnderline()
        Me.check_LegendFrame = New RenlevoControls.CheckBoxNC()
        Me.panelNC107 = New RenlevoControls.PanelNC()
        Me.btn_LegendFrame = New RenlevoControls.SplitButton()
        Me.spin_LegendTransparency = New RenlevoControls.SpinBoxNC()
        Me.label157 = New RenlevoControls.LabelNC()
        Me.btn_LegendFill = New RenlevoControls.SplitButton()
        Me.check_LegendFill = New RenlevoControls.CheckBoxNC()
        Me.panelNC109 = New RenlevoControls.PanelNC()
        Me.contextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me._components)
        Me.tmS6_1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.tmS6_2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.tmS6_3 = New System.Windows.Forms.ToolStripMenuItem()
        Me.tmS6_4 = New System.Windows.Forms.ToolStripMenuItem()
        Me.tmS6_5 = New System.Windows.Forms.ToolStripMenuItem()
        Me.tmS6_6 = New System.Windows.Forms.ToolStripMenuItem()
        Me.tmS6_7 = New System.Windows.Forms.ToolStripMenuItem()
        Me.tmS6_8 = New System.Windows.Forms.ToolStripMenuItem()
        Me.tmS6_9 = New System.Windows.Forms.ToolStripMenuItem()
        Me.tmS6_10 = New System.Windows.Forms.ToolStripMenuItem()
        Me.tmS6_11 = New System.Windows.Forms.ToolStripMenuItem()
        Me.spin_LegendShiftH = New RenlevoControls.SpinBoxNC()
        Me.spin_LegendShiftV = New RenlevoControls.SpinBoxNC()
        Me.spin_DataWidth = New RenlevoControls.SpinBoxNC()
        Me.spin_DataHeight = New RenlevoControls.SpinBoxNC()
        Me.contextMenuStrip2 = New System.Windows.Forms.ContextMenuStrip(Me._components)
        Me.tsM2_1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsM2_2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsM2_3 = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsM2_4 = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsM2_5 = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsM2_6 = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsM2_7 = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsM2_8 = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsM2_9 = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsM2_10 = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsM2_11 = New System.Windows.Forms.ToolStripMenuItem()
        Me.spin_LegendMarginLeft = New RenlevoControls.SpinBoxNC()
        Me.label167 = New RenlevoControls.LabelNC()
        Me.spin_NumRows = New RenlevoControls.SpinBoxNC()
        Me.rectangleShape1 = New Microsoft.VisualBasic.PowerPacks.RectangleShape()
        Me.shapeContainer2 = New Microsoft.VisualBasic.PowerPacks.ShapeContainer()
        Me.shapeContainer1 = New Microsoft.VisualBasic.PowerPacks.ShapeContainer()
        Me.lineShape3 = New Microsoft.VisualBasic.PowerPacks.LineShape()
        Me.lineShape2 = New Microsoft.VisualBasic.PowerPacks.LineShape()
        Me.lineShape1 = New Microsoft.VisualBasic.PowerPacks.LineShape()
        Me.lineShape4 = New Microsoft.VisualBasic.PowerPacks.LineShape()
        Me.lineShape7 = New Microsoft.VisualBasic.PowerPacks.LineShape()
        Me.lineShape6 = New Microsoft.VisualBasic.PowerPacks.LineShape()
        Me.lineShape5 = New Microsoft.VisualBasic.PowerPacks.LineShape()
        Me.shapeContainer4 = New Microsoft.VisualBasic.PowerPacks.ShapeContainer()
        Me.lineShape8 = New Microsoft.VisualBasic.PowerPacks.LineShape()
        Me.lineShape9 = New Microsoft.VisualBasic.PowerPacks.LineShape()
        Me.lineShape10 = New Microsoft.VisualBasic.PowerPacks.LineShape()
        Me.lineShape11 = New Microsoft.VisualBasic.PowerPacks.LineShape()
        Me.lineShape12 = New Microsoft.VisualBasic.PowerPacks.LineShape()
        Me.lineShape13 = New Microsoft.VisualBasic.PowerPacks.LineShape()
        Me.lineShape14 = New Microsoft.VisualBasic.PowerPacks.LineShape()
        Me.shapeContainer5 = New Microsoft.VisualBasic.PowerPacks.ShapeContainer()
        Me.lineShape22 = New Microsoft.VisualBasic.PowerPacks.LineShape()
        Me.lineShape23 = New Microsoft.VisualBasic.PowerPacks.LineShape()
        Me.lineShape24 = New Microsoft.VisualBasic.PowerPacks.LineShape()
        Me.lineShape25 = New Microsoft.VisualBasic.PowerPacks.LineShape()
        Me.label169 = New RenlevoControls.LabelNC()
        Me.panel8 = New RenlevoControls.PanelNC()
        Me.headingUnderline51 = New RenlevoControls.HeadingUnderline()
        Me.tabControlNC1 = New RenlevoControls.TabControlNC()
        Me.tabPage4 = New System.Windows.Forms.TabPage()
        Me.tabPage8 = New System.Windows.Forms.TabPage()
        Me.panelNC1 = New RenlevoControls.PanelNC()
        Me.panelNC111 = New RenlevoControls.PanelNC()
        Me.radio_5 = New RenlevoControls.RadioButtonNC()
        Me.radio_14 = New RenlevoControls.RadioButtonNC()
        Me.radio_9 = New RenlevoControls.RadioButtonNC()
        Me.radio4 = New RenlevoControls.RadioButtonNC()
        Me.radio_18 = New RenlevoControls.RadioButtonNC()
        Me.radio_13 = New RenlevoControls.RadioButtonNC()
        Me.radio_8 = New RenlevoControls.RadioButtonNC()
        Me.radio_21 = New RenlevoControls.RadioButtonNC()
        Me.radio_20 = New RenlevoControls.RadioButtonNC()
        Me.radio_19 = New RenlevoControls.RadioButtonNC()
        Me.radio_3 = New RenlevoControls.RadioButtonNC()
        Me.radio_2 = New RenlevoControls.RadioButtonNC()
        Me.radio_1 = New RenlevoControls.RadioButtonNC()
        Me.radio_17 = New RenlevoControls.RadioButtonNC()
        Me.radio_16 = New RenlevoControls.RadioButtonNC()
        Me.radio_15 = New RenlevoControls.RadioButtonNC()
        Me.radio_12 = New RenlevoControls.RadioButtonNC()
        Me.radio_11 = New RenlevoControls.RadioButtonNC()
        Me.radio_10 = New RenlevoControls.RadioButtonNC()
        Me.radio_7 = New RenlevoControls.RadioButtonNC()
        Me.radio_6 = New RenlevoControls.RadioButtonNC()
        Me.panelNC115 = New RenlevoControls.PanelNC()
        Me.spin_GLabelSymbolSizeI = New RenlevoControls.SpinBoxNC()
        Me.btn_GLabelFontI = New RenlevoControls.ButtonNC()
        Me.panelNC120 = New RenlevoControls.PanelNC()
        Me.panelNC127 = New RenlevoControls.PanelNC()
        Me.headingUnderline25 = New RenlevoControls.HeadingUnderline()
        Me.panelNC128 = New RenlevoControls.PanelNC()
        Me.textBox_RefLineY2 = New RenlevoControls.TextBoxNC()
        Me.labelNC38 = New RenlevoControls.LabelNC()
        Me.textBox_RefLineX2 = New RenlevoControls.TextBoxNC()
        Me.labelNC43 = New RenlevoControls.LabelNC()
        Me.textBox_RefLineY1 = New RenlevoControls.TextBoxNC()
        Me.labelNC44 = New RenlevoControls.LabelNC()
        Me.textBox_RefLineX1 = New RenlevoControls.TextBoxNC()
        Me.btn_RefLine = New RenlevoControls.SplitButton()
        Me.btn_AddLine = New RenlevoControls.ButtonNC()
        Me.labelNC2 = New RenlevoControls.LabelNC()
        Me.labelNC3 = New RenlevoControls.LabelNC()
        Me.labelNC14 = New RenlevoControls.LabelNC()
        Me.labelNC47 = New RenlevoControls.LabelNC()
        Me.labelNC48 = New RenlevoControls.LabelNC()
        Me.labelNC49 = New RenlevoControls.LabelNC()
        Me.labelNC46 = New RenlevoControls.LabelNC()
        Me.panelNC129 = New RenlevoControls.PanelNC()
        Me.btn_AddComment = New RenlevoControls.ButtonNC()
        Me.LineShape26 = New Microsoft.VisualBasic.PowerPacks.LineShape()
        Me.LineShape27 = New Microsoft.VisualBasic.PowerPacks.LineShape()
        Me.LineShape28 = New Microsoft.VisualBasic.PowerPacks.LineShape()
        Me.ShapeContainer3 = New Microsoft.VisualBasic.PowerPacks.ShapeContainer()
        Me.LineShape15 = New Microsoft.VisualBasic.PowerPacks.LineShape()
        Me.LineShape16 = New Microsoft.VisualBasic.PowerPacks.LineShape()
        Me.LineShape17 = New Microsoft.VisualBasic.PowerPacks.LineShape()
        Me.LineShape18 = New Microsoft.VisualBasic.PowerPacks.LineShape()
        Me.LineShape19 = New Microsoft.VisualBasic.PowerPacks.LineShape()
        Me.LineShape20 = New Microsoft.VisualBasic.PowerPacks.LineShape()
        Me.LineShape21 = New Microsoft.VisualBasic.PowerPacks.LineShape()
        Me.label217 = New RenlevoControls.LabelNC()
        Me.panelNC134 = New RenlevoControls.PanelNC()
        Me.headingUnderline65 = New RenlevoControls.HeadingUnderline()
        Me.panelNC133 = New RenlevoControls.PanelNC()
        Me.headingUnderline64 = New RenlevoControls.HeadingUnderline()
        Me.label218 = New RenlevoControls.LabelNC()
        Me.spin_LegendMarginRight = New RenlevoControls.SpinBoxNC()
        Me.label219 = New RenlevoControls.LabelNC()
        Me.label220 = New RenlevoControls.LabelNC()
        Me.spin_LegendMarginTop = New RenlevoControls.SpinBoxNC()
        Me.panelNC136 = New RenlevoControls.PanelNC()
        Me.headingUnderline67 = New RenlevoControls.HeadingUnderline()
        Me.spin_LegendMarginBottom = New RenlevoControls.SpinBoxNC()
        Me.label229 = New RenlevoControls.LabelNC()
        Me.spin_LegMargInBetweenColumns = New RenlevoControls.SpinBoxNC()
        Me.spin_LegMargInBottom = New RenlevoControls.SpinBoxNC()
        Me.spin_LegMargInTop = New RenlevoControls.SpinBoxNC()
        Me.spin_LegMargInRight = New RenlevoControls.SpinBoxNC()
        Me.spin_LegMargInLeft = New RenlevoControls.SpinBoxNC()
        Me.dropDown_LegendVertSpacingGrp = New RenlevoControls.ComboBoxNC()
        Me.labelNC64 = New RenlevoControls.LabelNC()
        Me.dropDown_LegendUseSizeGrp = New RenlevoControls.ComboBoxNC()
        Me.labelNC41 = New RenlevoControls.LabelNC()
        Me.dropDown_LegendDispSymGrp = New RenlevoControls.ComboBoxNC()
        Me.labelNC65 = New RenlevoControls.LabelNC()
        Me.check_GLabelCustomSize = New RenlevoControls.CheckBoxNC()
        Me.panelNC137 = New RenlevoControls.PanelNC()
        Me.check_LegendNewColValue = New RenlevoControls.CheckBoxNC()
        Me.check_LegendNewColRefSym = New RenlevoControls.CheckBoxNC()
        Me.check_LegendShowGroup = New RenlevoControls.CheckBoxNC()
        Me.panelNC135 = New RenlevoControls.PanelNC()
        Me.panelNC140 = New RenlevoControls.PanelNC()
        Me.label222 = New RenlevoControls.LabelNC()
        Me.check_SLabelCustomSize = New RenlevoControls.CheckBoxNC()
        Me.dropDown_LegendDispSymRefSym = New RenlevoControls.ComboBoxNC()
        Me.labelNC66 = New RenlevoControls.LabelNC()
        Me.dropDown_LegendUseSizeRefSym = New RenlevoControls.ComboBoxNC()
        Me.labelNC67 = New RenlevoControls.LabelNC()
        Me.label215 = New RenlevoControls.LabelNC()
        Me.label221 = New RenlevoControls.LabelNC()
        Me.spin_SLabelSymbolSize = New RenlevoControls.SpinBoxNC()
        Me.label203 = New RenlevoControls.LabelNC()
        Me.spin_LegendMargSymText = New RenlevoControls.SpinBoxNC()
        Me.dropDown_NumLegendColumns = New RenlevoControls.ComboBoxNC()
        Me.label230 = New RenlevoControls.LabelNC()
        Me.labelNC58 = New RenlevoControls.LabelNC()
        Me.dropDown_LegendEntryOrder = New RenlevoControls.ComboBoxNC()
        Me.check_LegendNewColGroup = New RenlevoControls.CheckBoxNC()
        Me.label231 = New RenlevoControls.LabelNC()
        Me.panelNC139 = New RenlevoControls.PanelNC()
        Me.check_LegendShowTitle2 = New RenlevoControls.CheckBoxNC()
        Me.panelNC101 = New RenlevoControls.PanelNC()
        Me.btn_Legend2Shift = New RenlevoControls.ButtonNC()
        Me.combo_Legend2 = New RenlevoControls.ComboBoxNC()
        Me.label22 = New RenlevoControls.LabelNC()
        Me.label43 = New RenlevoControls.LabelNC()
        Me.label42 = New RenlevoControls.LabelNC()
        Me.label24 = New RenlevoControls.LabelNC()
        Me.label23 = New RenlevoControls.LabelNC()
        Me.tabPage7 = New System.Windows.Forms.TabPage()
        Me.label104 = New RenlevoControls.LabelNC()
        Me.btn_NumberMajorTicksY = New RenlevoControls.ButtonNC()
        Me.btn_ExtendYAxis = New RenlevoControls.ButtonNC()
        Me.btn_ExtendXAxis = New RenlevoControls.ButtonNC()
        Me.panelNC4 = New RenlevoControls.PanelNC()
        Me.headingUnderline2 = New RenlevoControls.HeadingUnderline()
        Me.labelNC13 = New RenlevoControls.LabelNC()
        Me.labelNC15 = New RenlevoControls.LabelNC()
        Me.labelNC1 = New RenlevoControls.LabelNC()
        Me.labelNC9 = New RenlevoControls.LabelNC()
        Me.panelNC20 = New RenlevoControls.PanelNC()
        Me.headingUnderline18 = New RenlevoControls.HeadingUnderline()
        Me.labelNC17 = New RenlevoControls.LabelNC()
        Me.dropDown_ScaleY = New RenlevoControls.ComboBoxNC()
        Me.panelNC29 = New RenlevoControls.PanelNC()
        Me.label47 = New RenlevoControls.LabelNC()
        Me.dropDown_LogBaseY = New RenlevoControls.ComboBoxNC()
        Me.dropDown_LogFormatY = New RenlevoControls.ComboBoxNC()
        Me.label51 = New RenlevoControls.LabelNC()
        Me.labelNC19 = New RenlevoControls.LabelNC()
        Me.labelNC20 = New RenlevoControls.LabelNC()
        Me.labelNC21 = New RenlevoControls.LabelNC()
        Me.panelNC43 = New RenlevoControls.PanelNC()
        Me.btn_NumberMinorTicksY = New RenlevoControls.ButtonNC()
        Me.headingUnderline20 = New RenlevoControls.HeadingUnderline()
        Me.btn_LegendOrderDown = New RenlevoControls.ButtonNC()
        Me.btn_LegendOrderUp = New RenlevoControls.ButtonNC()
        Me.label107 = New RenlevoControls.LabelNC()
        Me.btn_LegendEntryOrderDown = New RenlevoControls.ButtonNC()
        Me.btn_LegendEntryOrderUp = New RenlevoControls.ButtonNC()
        Me.listBox_LegendEntryOrder = New RenlevoControls.ListBoxNC()
        Me.btn_DeleteLine = New RenlevoControls.ButtonNC()
        Me.btn_DeleteSymbol = New RenlevoControls.ButtonNC()
        Me.btn_DeleteComment = New RenlevoControls.ButtonNC()
        Me.panelNC66 = New RenlevoControls.PanelNC()
        Me.btn_PaintDown = New RenlevoControls.ButtonNC()
        Me.btn_PaintUp = New RenlevoControls.ButtonNC()
        Me.listBox_DrawOrder = New RenlevoControls.ListBoxNC()
        Me.label111 = New RenlevoControls.LabelNC()
        Me.headingLine4 = New RenlevoControls.HeadingLine()
        Me.btn_PaintLast = New RenlevoControls.ButtonNC()
        Me.btn_PaintFirst = New RenlevoControls.ButtonNC()
        Me.label108 = New RenlevoControls.LabelNC()
        Me.combo_XAxisMax = New RenlevoControls.ComboBoxNC()
        Me.combo_XAxisMin = New RenlevoControls.ComboBoxNC()
        Me.combo_YAxisMax = New RenlevoControls.ComboBoxNC()
        Me.combo_YAxisMin = New RenlevoControls.ComboBoxNC()
        Me.combo_XLineMax = New RenlevoControls.ComboBoxNC()
        Me.combo_XLineMin = New RenlevoControls.ComboBoxNC()
        Me.FormBackPanel = New RenlevoControls.PanelFormBack()
        Me.MainSplitter = New System.Windows.Forms.SplitContainer()
        Me.SideSplitter = New System.Windows.Forms.SplitContainer()
        Me.AccentBorderPanel = New RenlevoControls.PanelBlueBorder()
        Me.ContentPanel = New RenlevoControls.PanelNC()
        Me.FooterBorderPanel = New RenlevoControls.PanelBlueBorder()
        Me.HeaderPanel2 = New RenlevoControls.PanelNC()
        Me.SaveButton = New RenlevoControls.ButtonNC()
        Me.PrintButton = New RenlevoControls.ButtonNC()
        Me.NewButton = New RenlevoControls.ButtonOrange()
        Me.OpenButton = New RenlevoControls.ButtonOrange()
        Me.DeleteButton = New RenlevoControls.ButtonOrange()
        Me.ExportButton = New RenlevoControls.ButtonOrange()
        Me.ImportButton = New RenlevoControls.ButtonOrange()
        Me.RefreshButton = New RenlevoControls.ButtonOrange()
        Me.ZoomInButton = New RenlevoControls.ButtonOrange()
        Me.ZoomOutButton = New RenlevoControls.ButtonOrange()
        Me.UndoButton = New RenlevoControls.ButtonOrange()
        Me.RedoButton = New RenlevoControls.ButtonOrange()
        Me.MainTabs = New System.Windows.Forms.TabControl()
        Me.FirstTab = New System.Windows.Forms.TabPage()
        Me.TitleLabelPanel = New RenlevoControls.PanelLabelTop()
        Me.SecondTab = New System.Windows.Forms.TabPage()
        Me.SubtitlePanel = New RenlevoControls.PanelLabelTop()
        Me.ThirdTab = New System.Windows.Forms.TabPage()
        Me.NotesPanel = New RenlevoControls.PanelLabelTop()
        Me.FourthTab = New System.Windows.Forms.TabPage()
        Me.StatusPanel = New RenlevoControls.PanelLabelTop()
        Me.FifthTab = New System.Windows.Forms.TabPage()
        Me.FooterLabelPanel = New RenlevoControls.PanelLabelTop()
        Me.SixthTab = New System.Windows.Forms.TabPage()
        Me.DetailPanel = New RenlevoControls.PanelLabelTop()
        Me.SeventhTab = New System.Windows.Forms.TabPage()
        Me.SummaryPanel = New RenlevoControls.PanelLabelTop()
        Me.EighthTab = New System.Windows.Forms.TabPage()
        Me.ListPanel = New RenlevoControls.PanelLabelTop()
        Me.NinthTab = New System.Windows.Forms.TabPage()
        Me.ToolbarPanel = New RenlevoControls.PanelLabelTop()
        Me.SidePanel = New RenlevoControls.PanelNC()
        Me.HelpTooltip = New System.Windows.Forms.ToolTip(Me._components)
        Me.AccentTopPanel = New RenlevoControls.PanelBlueTop()
        Me.TitleLabel = New RenlevoControls.LabelNC()
        Me.SubtitleLabel = New RenlevoControls.LabelNC()
        Me.HeadingRule = New RenlevoControls.HeadingLine()
        Me.PrimaryUnderline = New RenlevoControls.HeadingUnderline()
        Me.SecondaryUnderline = New RenlevoControls.HeadingUnderline()
        Me.CaptionLabel = New RenlevoControls.LabelNC()
        Me.FooterLabel = New RenlevoControls.LabelNC()
        Me.FilterCombo = New RenlevoControls.ComboBoxNC()
        Me.SortCombo = New RenlevoControls.ComboBoxNC()
        Me.HintLabel = New RenlevoControls.LabelNC()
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
        Me.Btn_BackgroundFill = New RenlevoControls.SplitButton()
        Me.Check_MajorGridX = New RenlevoControls.CheckBoxNC()
        Me.Check_Line1Hort = New RenlevoControls.CheckBoxNC()
        Me.Check_Line2Vert = New RenlevoControls.CheckBoxNC()
        Me.Check_MajorGridY = New RenlevoControls.CheckBoxNC()
        Me.Check_Line1Vert = New RenlevoControls.CheckBoxNC()
        Me.Check_MinorGridY = New RenlevoControls.CheckBoxNC()
        Me.Check_Line2Hort = New RenlevoControls.CheckBoxNC()
        Me.PanelNC7 = New RenlevoControls.PanelNC()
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
        Me.TabPage_5 = New System.Windows.Forms.TabPage()
        Me.TabButton_11 = New RenlevoControls.ButtonOrange()
        Me.TabPanel_5 = New RenlevoControls.PanelLabelTop()
        Me.TabPage_3 = New System.Windows.Forms.TabPage()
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
        Me.Check_TopLabel = New RenlevoControls.CheckBoxNC()
        Me.PanelNC19 = New RenlevoControls.PanelNC()
        Me.Btn_LeftAxisLine = New RenlevoControls.SplitButton()
        Me.Btn_BottomAxisLine = New RenlevoControls.SplitButton()
        Me.Btn_Line2Vert = New RenlevoControls.SplitButton()
        Me.Btn_Line1Vert = New RenlevoControls.SplitButton()
        Me.Btn_GridMinorV = New RenlevoControls.SplitButton()
        Me.Btn_GridMajorV = New RenlevoControls.SplitButton()
        Me.Btn_Line2Hort = New RenlevoControls.SplitButton()
        Me.Btn_Line1Hort = New RenlevoControls.SplitButton()
        Me.Btn_GridMajorH = New RenlevoControls.SplitButton()
        Me.PanelNC27 = New RenlevoControls.PanelNC()
        Me.PanelNC17 = New RenlevoControls.PanelNC()
        Me.Btn_LayoutGrpLabelUpper = New RenlevoControls.ButtonNC()
        Me.Btn_LayoutNumLabelLower = New RenlevoControls.ButtonNC()
        Me.Btn_TitleBottom2Shift = New RenlevoControls.ButtonNC()
        Me.Btn_TitleTop1Shift = New RenlevoControls.ButtonNC()
        Me.Btn_TitleBottom1Shift = New RenlevoControls.ButtonNC()
        Me.Btn_TitleTop2Shift = New RenlevoControls.ButtonNC()
        Me.Btn_LayoutNumTickLabelLower = New RenlevoControls.ButtonNC()
        Me.Btn_LayoutGrpTickLabelLower = New RenlevoControls.ButtonNC()
        Me.Btn_LegendShift = New RenlevoControls.ButtonNC()
        Me.Panel1 = New RenlevoControls.PanelNC()
        Me.HeadingUnderline11 = New RenlevoControls.HeadingUnderline()
        Me.PanelNC9 = New RenlevoControls.PanelNC()
        Me.Btn_LayoutGrpLabelLower = New RenlevoControls.ButtonNC()
        Me.Combo_BottomLabel = New RenlevoControls.ComboBoxNC()
        Me.Btn_BottomAxisLabelFont = New RenlevoControls.ButtonNC()
        Me.PanelNC11 = New RenlevoControls.PanelNC()
        Me.Btn_LayoutNumLabelUpper = New RenlevoControls.ButtonNC()
        Me.Combo_RightLabel = New RenlevoControls.ComboBoxNC()
        Me.Btn_RightAxisLabelFont = New RenlevoControls.ButtonNC()
        Me.Panel3 = New RenlevoControls.PanelNC()
        Me.Btn_RightAxisLine = New RenlevoControls.SplitButton()
        Me.Btn_TopAxisLine = New RenlevoControls.SplitButton()
        Me.PanelNC34 = New RenlevoControls.PanelNC()
        Me.Btn_LayoutNumTickLabelUpper = New RenlevoControls.ButtonNC()
        Me.Btn_RightRefLabFont = New RenlevoControls.ButtonNC()
        Me.PanelNC35 = New RenlevoControls.PanelNC()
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
        Me.TabButton_12 = New RenlevoControls.ButtonOrange()
        Me.TabPage_12 = New System.Windows.Forms.TabPage()
        Me.TabPanel_12 = New RenlevoControls.PanelLabelTop()
        Me.PanelBlueBorder3 = New RenlevoControls.PanelBlueBorder()
        Me.PanelNC40 = New RenlevoControls.PanelNC()
        Me.HeadingUnderline17 = New RenlevoControls.HeadingUnderline()
        Me.LabelNC29 = New RenlevoControls.LabelNC()
        Me.LabelNC30 = New RenlevoControls.LabelNC()
        Me.LabelNC31 = New RenlevoControls.LabelNC()
        Me.LabelNC34 = New RenlevoControls.LabelNC()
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
        Me.Radio_4 = New RenlevoControls.RadioButtonNC()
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
        Me.PanelNC86 = New RenlevoControls.PanelNC()
        Me.PanelNC85 = New RenlevoControls.PanelNC()
        Me.PanelNC84 = New RenlevoControls.PanelNC()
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
        Me.PanelNC81 = New RenlevoControls.PanelNC()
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
        Me.PanelNC98 = New RenlevoControls.PanelNC()
        Me.PanelNC99 = New RenlevoControls.PanelNC()
        Me.PanelNC102 = New RenlevoControls.PanelNC()
        Me.Btn_SLabelShiftI = New RenlevoControls.ButtonNC()
        Me.PanelNC119 = New RenlevoControls.PanelNC()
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
        Me.Spin_SLabelSymbolSizeI = New RenlevoControls.SpinBoxNC()
        Me.Btn_Legend2Font = New RenlevoControls.ButtonNC()
        Me.Check_LegendShowTitle = New RenlevoControls.CheckBoxNC()
        Me.PanelNC141 = New RenlevoControls.PanelNC()
        Me.Spin_GLabVSpace = New RenlevoControls.SpinBoxNC()
        Me.Check_LegendVSpaceGroup = New RenlevoControls.CheckBoxNC()
        Me.PanelNC143 = New RenlevoControls.PanelNC()
        Me.Spin_VLabVSpace = New RenlevoControls.SpinBoxNC()
        Me.Check_LegendVSpaceValue = New RenlevoControls.CheckBoxNC()
        Me.PanelNC144 = New RenlevoControls.PanelNC()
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
        Me.LabelNC52 = New RenlevoControls.LabelNC()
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
        Me.Menu_File_OK = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_Help = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_Help_Plot = New System.Windows.Forms.ToolStripMenuItem()
        Me.Panel_Help = New RenlevoControls.PanelNC()
        Me.Menu_File_Cancel = New System.Windows.Forms.ToolStripMenuItem()
        Me.Btn_Help = New RenlevoControls.ButtonOrange()
        Me.TabButton_17 = New RenlevoControls.ButtonOrange()
        Me.TabPage_17 = New System.Windows.Forms.TabPage()
        Me.TabButton_18 = New RenlevoControls.ButtonOrange()
        Me.TabPanel_17 = New RenlevoControls.PanelLabelTop()
        Me.TabPage_18 = New System.Windows.Forms.TabPage()
        Me.TabPanel_18 = New RenlevoControls.PanelLabelTop()
        Me.Label150 = New RenlevoControls.LabelNC()
        Me.Label149 = New RenlevoControls.LabelNC()
        Me.Label14 = New RenlevoControls.LabelNC()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.Btn_ExDetach = New RenlevoControls.ButtonOrange()
        Me.Check_GridBetweenX = New RenlevoControls.CheckBoxNC()
        Me.PanelNC154 = New RenlevoControls.PanelNC()
        Me.Btn_GridBetweenX = New RenlevoControls.SplitButton()
        Me.LabelNC75 = New RenlevoControls.LabelNC()
        Me.Spin_CutOff = New RenlevoControls.SpinBoxNC()
        Me.PanelNC189 = New RenlevoControls.PanelNC()
        Me.PanelNC199 = New RenlevoControls.PanelNC()
        Me.Btn_DendroLines = New RenlevoControls.ButtonNC()
        Me.PanelNC204 = New RenlevoControls.PanelNC()
        Me.PanelNC206 = New RenlevoControls.PanelNC()
        Me.Btn_DendroFills = New RenlevoControls.ButtonNC()
        Me.Check_DendroFill = New RenlevoControls.CheckBoxNC()
        Me.Check_DendroLines = New RenlevoControls.CheckBoxNC()
        Me.HeadingUnderline40 = New RenlevoControls.HeadingUnderline()
        Me.PanelNC208 = New RenlevoControls.PanelNC()
        Me.HeadingUnderline45 = New RenlevoControls.HeadingUnderline()
        Me.HeadingLine14 = New RenlevoControls.HeadingLine()
        Me.HeadingLine13 = New RenlevoControls.HeadingLine()
        Me.HeadingLine12 = New RenlevoControls.HeadingLine()
        Me.HeadingLine15 = New RenlevoControls.HeadingLine()
        Me.PanelNC12 = New RenlevoControls.PanelNC()
        Me.HeadingUnderline48 = New RenlevoControls.HeadingUnderline()
        Me.PanelNC211 = New RenlevoControls.PanelNC()
        Me.HeadingLine5 = New RenlevoControls.HeadingLine()
        Me.Btn_RightRefLabFormat = New RenlevoControls.ButtonNC()
        Me.Btn_LeftRefLabFormat = New RenlevoControls.ButtonNC()
        Me.Check_NonClusteredFill = New RenlevoControls.CheckBoxNC()
        Me.PanelNC6 = New RenlevoControls.PanelNC()
        Me.Btn_NonClusterLines = New RenlevoControls.SplitButton()
        Me.Check_NonClusterLines = New RenlevoControls.CheckBoxNC()
        Me.PanelNC16 = New RenlevoControls.PanelNC()
        Me.Spin_NonClusteredTransparency = New RenlevoControls.SpinBoxNC()
        Me.LabelNC40 = New RenlevoControls.LabelNC()
        Me.Btn_NonClusteredFill = New RenlevoControls.SplitButton()
        Me.Radio_Right = New RenlevoControls.RadioButtonNC()
        Me.Radio_Up = New RenlevoControls.RadioButtonNC()
        Me.Radio_Down = New RenlevoControls.RadioButtonNC()
        Me.Radio_Left = New RenlevoControls.RadioButtonNC()
        Me.PanelNC18 = New RenlevoControls.PanelNC()
        Me.PanelNC21 = New RenlevoControls.PanelNC()
        Me.PanelNC22 = New RenlevoControls.PanelNC()
        Me.PanelNC13 = New RenlevoControls.PanelNC()
        Me.PanelNC30 = New RenlevoControls.PanelNC()
        Me.HeadingUnderline1 = New RenlevoControls.HeadingUnderline()
        Me.DropDown_LinkType = New RenlevoControls.ComboBoxNC()
        Me.ButtonNC1 = New RenlevoControls.ButtonNC()
        Me.Menu_Help_CommonComponents = New System.Windows.Forms.ToolStripMenuItem()
        Me.Check_CancelInteractive = New RenlevoControls.CheckBoxNC()
        Me.ComboBoxPrimary = New RenlevoControls.ComboBoxNC()
        Me.ButtonFirst = New RenlevoControls.ButtonNC()
        Me.CheckBoxFirst = New RenlevoControls.CheckBoxNC()
        Me.PanelFirst = New RenlevoControls.PanelNC()
        Me.SpinBoxFirst = New RenlevoControls.SpinBoxNC()
        Me.CheckBoxSecond = New RenlevoControls.CheckBoxNC()
        Me.PanelSecond = New RenlevoControls.PanelNC()
        Me.SpinBoxSecond = New RenlevoControls.SpinBoxNC()
        Me.CheckBoxThird = New RenlevoControls.CheckBoxNC()
        Me.PanelThird = New RenlevoControls.PanelNC()
        Me.SpinBoxThird = New RenlevoControls.SpinBoxNC()
        Me.CheckBoxFourth = New RenlevoControls.CheckBoxNC()
        Me.SpinBoxFourth = New RenlevoControls.SpinBoxNC()
        Me.LabelFirst = New RenlevoControls.LabelNC()
        Me.CheckedListFirst = New System.Windows.Forms.CheckedListBox()
        Me.CheckedListSecond = New System.Windows.Forms.CheckedListBox()
        Me.CheckedListThird = New System.Windows.Forms.CheckedListBox()
        Me.LabelSecond = New RenlevoControls.LabelNC()
        Me.CheckedListFourth = New System.Windows.Forms.CheckedListBox()
        Me.CheckedListFifth = New System.Windows.Forms.CheckedListBox()
        Me.CheckedListSixth = New System.Windows.Forms.CheckedListBox()
        Me.PanelFourth = New RenlevoControls.PanelNC()
        Me.PanelFifth = New RenlevoControls.PanelNC()
        Me.TextBoxFirst = New RenlevoControls.TextBoxNC()
        Me.CheckBoxFifth = New RenlevoControls.CheckBoxNC()
        Me.ButtonSecond = New RenlevoControls.ButtonNC()
        Me.ButtonThird = New RenlevoControls.ButtonNC()
        Me.PanelSixth = New RenlevoControls.PanelNC()
        Me.ButtonFourth = New RenlevoControls.ButtonNC()
        Me.ButtonFifth = New RenlevoControls.ButtonNC()
        Me.TextBoxSecond = New RenlevoControls.TextBoxNC()
        Me.CheckBoxSixth = New RenlevoControls.CheckBoxNC()
        Me.PanelSeventh = New RenlevoControls.PanelNC()
        Me.ButtonSixth = New RenlevoControls.ButtonNC()
        Me.ButtonSeventh = New RenlevoControls.ButtonNC()
        Me.TextBoxThird = New RenlevoControls.TextBoxNC()
        Me.CheckBoxSeventh = New RenlevoControls.CheckBoxNC()
        Me.MainTimer = New System.Windows.Forms.Timer(Me._components)
        Me.PanelEighth = New RenlevoControls.PanelNC()
        Me.HeadingUnderlineFirst = New RenlevoControls.HeadingUnderline()
        Me.LabelThird = New RenlevoControls.LabelNC()
        Me.LabelFourth = New RenlevoControls.LabelNC()
        Me.LabelFifth = New RenlevoControls.LabelNC()
        Me.LabelSixth = New RenlevoControls.LabelNC()
        Me.LabelSeventh = New RenlevoControls.LabelNC()
        Me.LabelEighth = New RenlevoControls.LabelNC()
        Me.LabelNinth = New RenlevoControls.LabelNC()
        Me.LabelTenth = New RenlevoControls.LabelNC()
        Me.LabelEleventh = New RenlevoControls.LabelNC()
        Me.TabControlMain = New RenlevoControls.TabControlNC()
        Me.TabPageFirst = New System.Windows.Forms.TabPage()
        Me.PanelNinth = New RenlevoControls.PanelNC()
        Me.HeadingUnderlineSecond = New RenlevoControls.HeadingUnderline()
        Me.TabPageSecond = New System.Windows.Forms.TabPage()
        Me.LabelTwelfth = New RenlevoControls.LabelNC()
        Me.mnuFile_15 = New System.Windows.Forms.ToolStripSeparator()
        Me.SplitButton01 = New RenlevoControls.SplitButton()
        Me.SplitButton10 = New RenlevoControls.SplitButton()
        Me.SplitButton11 = New RenlevoControls.SplitButton()
        Me.SplitButton02 = New RenlevoControls.SplitButton()
        Me.SplitButton06 = New RenlevoControls.SplitButton()
        Me.SplitButton05 = New RenlevoControls.SplitButton()
        Me.SplitButton09 = New RenlevoControls.SplitButton()
        Me.OptionsSplitButton = New RenlevoControls.SplitButton()
        Me.SplitButton04 = New RenlevoControls.SplitButton()
        Me.SplitButton03 = New RenlevoControls.SplitButton()
        Me.SplitButton08 = New RenlevoControls.SplitButton()
        Me.SplitButton07 = New RenlevoControls.SplitButton()
        Me.OutsideLine = New RenlevoControls.SplitButton()
        Me.PrimarySplitButton = New RenlevoControls.SplitButton()
        Me.SplitButtonA = New RenlevoControls.SplitButton()
        Me.SplitAction = New RenlevoControls.SplitButton()
        Me.PrintSplitButton = New RenlevoControls.SplitButton()
        Me.SplitButton2 = New RenlevoControls.SplitButton()
        Me.SplitButton12 = New RenlevoControls.SplitButton()
        Me.SecondarySplitButton = New RenlevoControls.SplitButton()
        Me.SplitButton1 = New RenlevoControls.SplitButton()
        Me.PreviewLabels = New RenlevoControls.CheckBoxNC()
        Me.DendroPicture = New System.Windows.Forms.PictureBox()
        Me.YBar_SplitContainer = New System.Windows.Forms.SplitContainer()
        Me.DendroBackGroundWrk = New System.ComponentModel.BackgroundWorker()
        Me.FourthRadio = New RenlevoControls.RadioButtonNC()
        Me.FirstRadio = New RenlevoControls.RadioButtonNC()
        Me.ThirdRadio = New RenlevoControls.RadioButtonNC()
        Me.SecondRadio = New RenlevoControls.RadioButtonNC()
        Me.ButtonB = New RenlevoControls.ButtonNC()
        Me.ButtonSlot09 = New RenlevoControls.ButtonNC()
        Me.Button3 = New RenlevoControls.ButtonNC()
        Me.ButtonSlot10 = New RenlevoControls.ButtonNC()
        Me.ButtonC = New RenlevoControls.ButtonNC()
        Me.ButtonSlot11 = New RenlevoControls.ButtonNC()
        Me.CheckBoxNc6 = New RenlevoControls.CheckBoxNC()
        Me.NcPanel09 = New RenlevoControls.PanelNC()
        Me.CheckBoxNc7 = New RenlevoControls.CheckBoxNC()
        Me.NcPanel08 = New RenlevoControls.PanelNC()
        Me.CheckBoxNc9 = New RenlevoControls.CheckBoxNC()
        Me.NcPanel07 = New RenlevoControls.PanelNC()
        Me.CheckBoxNc8 = New RenlevoControls.CheckBoxNC()
        Me.NcPanel06 = New RenlevoControls.PanelNC()
        Me.NcCheckBox03 = New RenlevoControls.CheckBoxNC()
        Me.NcPanel05 = New RenlevoControls.PanelNC()
        Me.NcComboBox04 = New RenlevoControls.ComboBoxNC()
        Me.NcCheckBox04 = New RenlevoControls.CheckBoxNC()
        Me.NcPanel04 = New RenlevoControls.PanelNC()
        Me.NcComboBox03 = New RenlevoControls.ComboBoxNC()
        Me.NcCheckBox01 = New RenlevoControls.CheckBoxNC()
        Me.NcPanel11 = New RenlevoControls.PanelNC()
        Me.NcComboBox02 = New RenlevoControls.ComboBoxNC()
        Me.NcCheckBox02 = New RenlevoControls.CheckBoxNC()
        Me.NcPanel10 = New RenlevoControls.PanelNC()
        Me.NcComboBox01 = New RenlevoControls.ComboBoxNC()
        Me.ButtonNc4 = New RenlevoControls.ButtonNC()
        Me.ButtonNc6 = New RenlevoControls.ButtonNC()
        Me.ButtonNc7 = New RenlevoControls.ButtonNC()
        Me.ButtonNc5 = New RenlevoControls.ButtonNC()
        Me.Button04 = New RenlevoControls.ButtonNC()
        Me.Button06 = New RenlevoControls.ButtonNC()
        Me.Button05 = New RenlevoControls.ButtonNC()
        Me.Button03 = New RenlevoControls.ButtonNC()
        Me.NcButton11 = New RenlevoControls.ButtonNC()
        Me.NcButton09 = New RenlevoControls.ButtonNC()
        Me.NcButton07 = New RenlevoControls.ButtonNC()
        Me.NcButton05 = New RenlevoControls.ButtonNC()
        Me.NcButton10 = New RenlevoControls.ButtonNC()
        Me.NcButton08 = New RenlevoControls.ButtonNC()
        Me.NcButton06 = New RenlevoControls.ButtonNC()
        Me.NcButton04 = New RenlevoControls.ButtonNC()
        Me.CheckBoxNc19 = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxNc18 = New RenlevoControls.CheckBoxNC()
        Me.Panel06 = New RenlevoControls.PanelNC()
        Me.CheckBox13 = New RenlevoControls.CheckBoxNC()
        Me.Panel03 = New RenlevoControls.PanelNC()
        Me.CheckBoxNc17 = New RenlevoControls.CheckBoxNC()
        Me.Panel05 = New RenlevoControls.PanelNC()
        Me.ComboBoxNc8 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox02 = New RenlevoControls.ComboBoxNC()
        Me.ComboBoxNc9 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox01 = New RenlevoControls.ComboBoxNC()
        Me.ButtonNc8 = New RenlevoControls.ButtonNC()
        Me.Button02 = New RenlevoControls.ButtonNC()
        Me.Button07 = New RenlevoControls.ButtonNC()
        Me.Button13 = New RenlevoControls.ButtonNC()
        Me.Button12 = New RenlevoControls.ButtonNC()
        Me.Button14 = New RenlevoControls.ButtonNC()
        Me.ButtonNc9 = New RenlevoControls.ButtonNC()
        Me.Button01 = New RenlevoControls.ButtonNC()
        Me.Button16 = New RenlevoControls.ButtonNC()
        Me.Button11 = New RenlevoControls.ButtonNC()
        Me.Button08 = New RenlevoControls.ButtonNC()
        Me.Button2 = New RenlevoControls.ButtonNC()
        Me.TextBox1 = New RenlevoControls.TextBoxNC()
        Me.TextBox3 = New RenlevoControls.TextBoxNC()
        Me.TextBox2 = New RenlevoControls.TextBoxNC()
        Me.SpinBox1 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox2 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox3 = New RenlevoControls.SpinBoxNC()
        Me.ComboSlot01 = New RenlevoControls.ComboBoxNC()
        Me.ComboSlot03 = New RenlevoControls.ComboBoxNC()
        Me.ComboSlot02 = New RenlevoControls.ComboBoxNC()
        Me.ComboSlot05 = New RenlevoControls.ComboBoxNC()
        Me.ComboSlot07 = New RenlevoControls.ComboBoxNC()
        Me.ComboSlot04 = New RenlevoControls.ComboBoxNC()
        Me.ComboSlot06 = New RenlevoControls.ComboBoxNC()
        Me.ComboSlot09 = New RenlevoControls.ComboBoxNC()
        Me.Axis0MinLineComboBox = New RenlevoControls.ComboBoxNC()
        Me.ComboSlot08 = New RenlevoControls.ComboBoxNC()
        Me.Axis0MaxLineComboBox = New RenlevoControls.ComboBoxNC()
        Me.Axis0CrossComboBox = New RenlevoControls.ComboBoxNC()
        Me.Axis1CrossComboBox = New RenlevoControls.ComboBoxNC()
        Me.Axis3CrossComboBox = New RenlevoControls.ComboBoxNC()
        Me.Axis2CrossComboBox = New RenlevoControls.ComboBoxNC()
        Me.ExtraGridLineComboBox1 = New RenlevoControls.ComboBoxNC()
        Me.ExtraGridLineComboBox2 = New RenlevoControls.ComboBoxNC()
        Me.ExtraGridLineComboBox3 = New RenlevoControls.ComboBoxNC()
        Me.ExtraGridLineComboBox4 = New RenlevoControls.ComboBoxNC()
        Me.CheckBoxNc21 = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxNc20 = New RenlevoControls.CheckBoxNC()
        Me.Panel07 = New RenlevoControls.PanelNC()
        Me.CheckBox08 = New RenlevoControls.CheckBoxNC()
        Me.Panel062 = New RenlevoControls.PanelNC()
        Me.CheckBox07 = New RenlevoControls.CheckBoxNC()
        Me.Panel04 = New RenlevoControls.PanelNC()
        Me.ButtonSlot03 = New RenlevoControls.ButtonNC()
        Me.ButtonSlot02 = New RenlevoControls.ButtonNC()
        Me.CheckBox06 = New RenlevoControls.CheckBoxNC()
        Me.Panel01 = New RenlevoControls.PanelNC()
        Me.CheckBox05 = New RenlevoControls.CheckBoxNC()
        Me.Panel082 = New RenlevoControls.PanelNC()
        Me.CheckBox10 = New RenlevoControls.CheckBoxNC()
        Me.Panel09 = New RenlevoControls.PanelNC()
        Me.CheckBox09 = New RenlevoControls.CheckBoxNC()
        Me.Panel022 = New RenlevoControls.PanelNC()
        Me.ButtonNc13 = New RenlevoControls.ButtonNC()
        Me.Button15 = New RenlevoControls.ButtonNC()
        Me.Button17 = New RenlevoControls.ButtonNC()
        Me.ButtonNc14 = New RenlevoControls.ButtonNC()
        Me.CancelNcButton = New RenlevoControls.ButtonNC()
        Me.OkButton = New RenlevoControls.ButtonNC()
        Me.CheckBox02 = New RenlevoControls.CheckBoxNC()
        Me.NcPanel15 = New RenlevoControls.PanelNC()
        Me.CheckBox01 = New RenlevoControls.CheckBoxNC()
        Me.NcPanel13 = New RenlevoControls.PanelNC()
        Me.CheckBox04 = New RenlevoControls.CheckBoxNC()
        Me.NcPanel14 = New RenlevoControls.PanelNC()
        Me.CheckBox03 = New RenlevoControls.CheckBoxNC()
        Me.NcPanel12 = New RenlevoControls.PanelNC()
        Me.CheckBox12 = New RenlevoControls.CheckBoxNC()
        Me.Panel10 = New RenlevoControls.PanelNC()
        Me.CheckBox11 = New RenlevoControls.CheckBoxNC()
        Me.Panel08 = New RenlevoControls.PanelNC()
        Me.ButtonNc11 = New RenlevoControls.ButtonNC()
        Me.ButtonNc12 = New RenlevoControls.ButtonNC()
        Me.NcButton02 = New RenlevoControls.ButtonNC()
        Me.Button18 = New RenlevoControls.ButtonNC()
        Me.ButtonNc10 = New RenlevoControls.ButtonNC()
        Me.NcButton03 = New RenlevoControls.ButtonNC()
        Me.ButtonSlot01 = New RenlevoControls.ButtonNC()
        Me.ButtonSlot04 = New RenlevoControls.ButtonNC()
        Me.TextBox5 = New RenlevoControls.TextBoxNC()
        Me.TextBox4 = New RenlevoControls.TextBoxNC()
        Me.ButtonSlot06 = New RenlevoControls.ButtonNC()
        Me.ButtonSlot05 = New RenlevoControls.ButtonNC()
        Me.ButtonSlot08 = New RenlevoControls.ButtonNC()
        Me.ButtonSlot07 = New RenlevoControls.ButtonNC()
        Me.ButtonSlot13 = New RenlevoControls.ButtonNC()
        Me.ButtonSlot12 = New RenlevoControls.ButtonNC()
        Me.ButtonSlot15 = New RenlevoControls.ButtonNC()
        Me.ButtonSlot14 = New RenlevoControls.ButtonNC()
        Me.PlotAreaFrameCheck = New RenlevoControls.CheckBoxNC()
        Me.PlotAreaFramePanel = New RenlevoControls.PanelNC()
        Me.PlotAreaFillCheck = New RenlevoControls.CheckBoxNC()
        Me.PlotAreaFillPanel = New RenlevoControls.PanelNC()
        Me.DataWindowFillCheck = New RenlevoControls.CheckBoxNC()
        Me.DataWindowFillPanel = New RenlevoControls.PanelNC()
        Me.PlotAreaFrameBut = New RenlevoControls.SplitButton()
        Me.SpinBoxNC03 = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxNC01 = New RenlevoControls.SpinBoxNC()
        Me.CountSpinBox = New RenlevoControls.SpinBoxNC()
        Me.NcSpinBox01 = New RenlevoControls.SpinBoxNC()
        Me.NcSpinBox02 = New RenlevoControls.SpinBoxNC()
        Me.NcSpinBox04 = New RenlevoControls.SpinBoxNC()
        Me.NcSpinBox03 = New RenlevoControls.SpinBoxNC()
        Me.ExitButton = New RenlevoControls.ButtonNC()
        Me.BrowseButton = New RenlevoControls.ButtonNC()
        Me.ColorCheckBox = New RenlevoControls.CheckBoxNC()
        Me.ResultPanel = New RenlevoControls.PanelNC()
        Me.GridCheckBox = New RenlevoControls.CheckBoxNC()
        Me.MainPanel = New RenlevoControls.PanelNC()
        Me.ShowCheckBox = New RenlevoControls.CheckBoxNC()
        Me.EnableCheckBox = New RenlevoControls.CheckBoxNC()
        Me.FooterPanel = New RenlevoControls.PanelNC()
        Me.StepSpinBox = New RenlevoControls.SpinBoxNC()
        Me.MaxValueSpinBox = New RenlevoControls.SpinBoxNC()
        Me.PanelThree = New RenlevoControls.PanelNC()
        Me.Panel102 = New RenlevoControls.PanelNC()
        Me.PanelEleven = New RenlevoControls.PanelNC()
        Me.Button09 = New RenlevoControls.ButtonNC()
        Me.ButtonControl1 = New RenlevoControls.ButtonNC()
        Me.PanelControl7 = New RenlevoControls.PanelNC()
        Me.CheckBoxControl7 = New RenlevoControls.CheckBoxNC()
        Me.PanelControl8 = New RenlevoControls.PanelNC()
        Me.CheckBoxNc5 = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxNC01 = New RenlevoControls.CheckBoxNC()
        Me.Panel42 = New RenlevoControls.PanelNC()
        Me.ShowLabelsCheckBox2 = New RenlevoControls.CheckBoxNC()
        Me.ChartPanel2 = New RenlevoControls.PanelNC()
        Me.CheckBoxControl4 = New RenlevoControls.CheckBoxNC()
        Me.PanelControl5 = New RenlevoControls.PanelNC()
        Me.CheckBoxControl6 = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxControl2 = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxControl3 = New RenlevoControls.CheckBoxNC()
        Me.ComboBoxNc3 = New RenlevoControls.ComboBoxNC()
        Me.ComboBoxControl8 = New RenlevoControls.ComboBoxNC()
        Me.ButtonNc3 = New RenlevoControls.ButtonNC()
        Me.Button4 = New RenlevoControls.ButtonNC()
        Me.ButtonA = New RenlevoControls.ButtonNC()
        Me.Button6 = New RenlevoControls.ButtonNC()
        Me.Button5 = New RenlevoControls.ButtonNC()
        Me.Button8 = New RenlevoControls.ButtonNC()
        Me.ButtonFour = New RenlevoControls.ButtonNC()
        Me.Button7 = New RenlevoControls.ButtonNC()
        Me.ButtonThree = New RenlevoControls.ButtonNC()
        Me.ButtonTwo = New RenlevoControls.ButtonNC()
        Me.ButtonSix = New RenlevoControls.ButtonNC()
        Me.ButtonOne = New RenlevoControls.ButtonNC()
        Me.ButtonFive = New RenlevoControls.ButtonNC()
        Me.DepthSpinBox = New RenlevoControls.SpinBoxNC()
        Me.FontSizeSpinBox = New RenlevoControls.SpinBoxNC()
        Me.ExtraLegendButton = New RenlevoControls.ButtonNC()
        Me.DepthSpinBox2 = New RenlevoControls.SpinBoxNC()
        Me.ModeComboBox = New RenlevoControls.ComboBoxNC()
        Me.ComboBoxControl3 = New RenlevoControls.ComboBoxNC()
        Me.ComboBoxControl2 = New RenlevoControls.ComboBoxNC()
        Me.ComboBoxControl4 = New RenlevoControls.ComboBoxNC()
        Me.ComboBoxControl5 = New RenlevoControls.ComboBoxNC()
        Me.ComboBoxControl6 = New RenlevoControls.ComboBoxNC()
        Me.ComboBoxControl7 = New RenlevoControls.ComboBoxNC()
        Me.ComboBoxControl1 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox1 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox2 = New RenlevoControls.ComboBoxNC()
        Me.ComboBoxTwo = New RenlevoControls.ComboBoxNC()
        Me.ComboBoxOne = New RenlevoControls.ComboBoxNC()
        Me.ActiveOnlyComboBox = New RenlevoControls.ComboBoxNC()
        Me.PanelNine = New RenlevoControls.PanelNC()
        Me.SpinBox4 = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxB = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxControl10 = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxControl9 = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxThree = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxFour = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxTwo = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxOne = New RenlevoControls.SpinBoxNC()
        Me.TextBox6 = New RenlevoControls.TextBoxNC()
        Me.TextBoxOne = New RenlevoControls.TextBoxNC()
        Me.TextBoxTwo = New RenlevoControls.TextBoxNC()
        Me.CheckBox1 = New RenlevoControls.CheckBoxNC()
        Me.Panel9 = New RenlevoControls.PanelNC()
        Me.Panel7 = New RenlevoControls.PanelNC()
        Me.CheckBoxControl1 = New RenlevoControls.CheckBoxNC()
        Me.PanelControl4 = New RenlevoControls.PanelNC()
        Me.CheckBoxFour = New RenlevoControls.CheckBoxNC()
        Me.PanelSeven = New RenlevoControls.PanelNC()
        Me.CheckBoxThree = New RenlevoControls.CheckBoxNC()
        Me.PanelSix = New RenlevoControls.PanelNC()
        Me.CheckBoxTwo = New RenlevoControls.CheckBoxNC()
        Me.PanelFive = New RenlevoControls.PanelNC()
        Me.CheckBoxOne = New RenlevoControls.CheckBoxNC()
        Me.PanelFour = New RenlevoControls.PanelNC()
        Me.CheckBoxSix = New RenlevoControls.CheckBoxNC()
        Me.PanelThirteen = New RenlevoControls.PanelNC()
        Me.CheckBoxFive = New RenlevoControls.CheckBoxNC()
        Me.PanelTwelve = New RenlevoControls.PanelNC()
        Me.CheckBoxControl5 = New RenlevoControls.CheckBoxNC()
        Me.PanelControl6 = New RenlevoControls.PanelNC()
        Me.SpinBoxControl8 = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxControl7 = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxControl6 = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxControl5 = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxControl4 = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxControl11 = New RenlevoControls.SpinBoxNC()
        Me.LeafSpacingSpinBox = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxControl1 = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxControl2 = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxControl3 = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxFive = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxSix = New RenlevoControls.SpinBoxNC()
        Me.MinValueSpinBox = New RenlevoControls.SpinBoxNC()
        Me.ScaleSpinBox = New RenlevoControls.SpinBoxNC()
        Me.TextBoxD = New RenlevoControls.TextBoxNC()
        Me.TextBoxB = New RenlevoControls.TextBoxNC()
        Me.TextBoxC = New RenlevoControls.TextBoxNC()
        Me.TextBoxA = New RenlevoControls.TextBoxNC()
        Me.CheckBoxNc13 = New RenlevoControls.CheckBoxNC()
        Me.Panel02 = New RenlevoControls.PanelNC()
        Me.CheckBoxNc15 = New RenlevoControls.CheckBoxNC()
        Me.NcPanel16 = New RenlevoControls.PanelNC()
        Me.CheckBoxNc14 = New RenlevoControls.CheckBoxNC()
        Me.Panel20 = New RenlevoControls.PanelNC()
        Me.CheckBoxNc12 = New RenlevoControls.CheckBoxNC()
        Me.Panel18 = New RenlevoControls.PanelNC()
        Me.CheckBoxNc10 = New RenlevoControls.CheckBoxNC()
        Me.ShowLabelsCheckBox = New RenlevoControls.CheckBoxNC()
        Me.ChartPanel = New RenlevoControls.PanelNC()
        Me.CheckBoxNc11 = New RenlevoControls.CheckBoxNC()
        Me.CheckBoxNc16 = New RenlevoControls.CheckBoxNC()
        Me.Panel22 = New RenlevoControls.PanelNC()
        Me.CollapseButton = New RenlevoControls.ButtonNC()
        Me.OptionsPanel = New RenlevoControls.PanelNC()
        Me.PreviewPanel = New RenlevoControls.PanelNC()
        Me.MainSplitContainer = New System.Windows.Forms.SplitContainer()
        Me.PGBackgroundWorker = New System.ComponentModel.BackgroundWorker()
        Me.PGBackgroundWorker.WorkerSupportsCancellation = True
        Me.RENLEVOPictMain = New System.Windows.Forms.PictureBox()
        Me.btnMax = New RenlevoControls.ButtonNC()
        Me.GoodPanel = New RenlevoControls.PanelNC()
        Me.buttonPanel = New RenlevoControls.PanelNC()
        Me.MaxRestorePanel = New System.Windows.Forms.SplitContainer()
        Me.SaveButton2 = New RenlevoControls.ButtonNC()
        Me.tbLegend = New RenlevoControls.CheckBoxNC()
        Me.picLegend = New System.Windows.Forms.PictureBox()
        Me.TreePanel = New RenlevoControls.PanelNC()
        Me.RunButton = New RenlevoControls.ButtonOrange()
        Me.HelpMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ButtonOrange01 = New RenlevoControls.ButtonOrange()
        Me.ActionButton = New RenlevoControls.ButtonNC()
        Me.AutoCheckBox = New RenlevoControls.CheckBoxNC()
        Me.TopHeadingLine = New RenlevoControls.HeadingLine()
        Me.ContentSplitter = New System.Windows.Forms.SplitContainer()
        Me.RectangleBorder = New Microsoft.VisualBasic.PowerPacks.RectangleShape()
        Me.OuterShapeContainer = New Microsoft.VisualBasic.PowerPacks.ShapeContainer()
        Me.InnerShapeContainer = New Microsoft.VisualBasic.PowerPacks.ShapeContainer()
        Me.ShapeGroupBack = New Microsoft.VisualBasic.PowerPacks.ShapeContainer()
        Me.ButtonOrange03 = New RenlevoControls.ButtonOrange()
        Me.chkShowClusterFill = New RenlevoControls.CheckBoxNC()
        Me.PanelNode = New RenlevoControls.PanelNC()
        Me.chkShowClusterLine = New RenlevoControls.CheckBoxNC()
        Me.PanelClusterLine = New RenlevoControls.PanelNC()
        Me.chkShowNonClusterLine = New RenlevoControls.CheckBoxNC()
        Me.PanelNonClusterLine = New RenlevoControls.PanelNC()
        Me.chkShowNonClusterFill = New RenlevoControls.CheckBoxNC()
        Me.PanelNonClusterFill = New RenlevoControls.PanelNC()
        Me.chkBackgroundFrame = New RenlevoControls.CheckBoxNC()
        Me.PanelBackgroundFrame = New RenlevoControls.PanelNC()
        Me.chkBackgroundFill = New RenlevoControls.CheckBoxNC()
        Me.PanelBackgroundFill = New RenlevoControls.PanelNC()
        Me.chkInteriorFill = New RenlevoControls.CheckBoxNC()
        Me.PanelInteriorFill = New RenlevoControls.PanelNC()
        Me.chkAllTextLabel = New RenlevoControls.CheckBoxNC()
        Me.PanelAllTextLabel = New RenlevoControls.LabelNC()
        Me.chkXTextLabel = New RenlevoControls.CheckBoxNC()
        Me.PanelXTextLabel = New RenlevoControls.LabelNC()
        Me.chkYTextLabel = New RenlevoControls.CheckBoxNC()
        Me.PanelYTextLabel = New RenlevoControls.LabelNC()
        Me.chkZTextLabel = New RenlevoControls.CheckBoxNC()
        Me.PanelZTextLabel = New RenlevoControls.LabelNC()
        Me.chkXLines = New RenlevoControls.CheckBoxNC()
        Me.PanelXLines = New RenlevoControls.PanelNC()
        Me.chkYLines = New RenlevoControls.CheckBoxNC()
        Me.PanelYLines = New RenlevoControls.PanelNC()
        Me.chkZLines = New RenlevoControls.CheckBoxNC()
        Me.PanelZLines = New RenlevoControls.PanelNC()
        Me.chkWLines = New RenlevoControls.CheckBoxNC()
        Me.PanelWLines = New RenlevoControls.PanelNC()
        Me.chkXRef = New RenlevoControls.CheckBoxNC()
        Me.PanelXRef = New RenlevoControls.PanelNC()
        Me.chkYRef = New RenlevoControls.CheckBoxNC()
        Me.PanelYRef = New RenlevoControls.PanelNC()
        Me.chkZRef = New RenlevoControls.CheckBoxNC()
        Me.PanelZRef = New RenlevoControls.PanelNC()
        Me.chkWRef = New RenlevoControls.CheckBoxNC()
        Me.PanelWRef = New RenlevoControls.PanelNC()
        Me.chkXMajor = New RenlevoControls.CheckBoxNC()
        Me.PanelXMajor = New RenlevoControls.PanelNC()
        Me.chkYMajor = New RenlevoControls.CheckBoxNC()
        Me.PanelYMajor = New RenlevoControls.PanelNC()
        Me.chkZMajor = New RenlevoControls.CheckBoxNC()
        Me.PanelZMajor = New RenlevoControls.PanelNC()
        Me.chkWMajor = New RenlevoControls.CheckBoxNC()
        Me.PanelWMajor = New RenlevoControls.PanelNC()
        Me.chkXMinor = New RenlevoControls.CheckBoxNC()
        Me.PanelXMinor = New RenlevoControls.PanelNC()
        Me.chkYMinor = New RenlevoControls.CheckBoxNC()
        Me.PanelYMinor = New RenlevoControls.PanelNC()
        Me.chkWGridMajor = New RenlevoControls.CheckBoxNC()
        Me.PanelWGridMajor = New RenlevoControls.PanelNC()
        Me.chkZGridMinor = New RenlevoControls.CheckBoxNC()
        Me.PanelZGridMinor = New RenlevoControls.PanelNC()
        Me.chkXGridMajor = New RenlevoControls.CheckBoxNC()
        Me.PanelXGridMajor = New RenlevoControls.PanelNC()
        Me.chkXGridMinor = New RenlevoControls.CheckBoxNC()
        Me.PanelXGridMinor = New RenlevoControls.PanelNC()
        Me.chkGridLines1_1 = New RenlevoControls.CheckBoxNC()
        Me.PanelGridLines1_1 = New RenlevoControls.PanelNC()
        Me.chkGridLines2_1 = New RenlevoControls.CheckBoxNC()
        Me.PanelGridLines2_1 = New RenlevoControls.PanelNC()
        Me.chkGridLines1_2 = New RenlevoControls.CheckBoxNC()
        Me.PanelGridLines1_2 = New RenlevoControls.PanelNC()
        Me.chkGridLines2_2 = New RenlevoControls.CheckBoxNC()
        Me.PanelGridLines2_2 = New RenlevoControls.PanelNC()
        Me.chkShowLegend = New RenlevoControls.CheckBoxNC()
        Me.chkLegendTextLabel = New RenlevoControls.CheckBoxNC()
        Me.PanelLegendTextLabel = New RenlevoControls.LabelNC()
        Me.chkLegendTextLabel2 = New RenlevoControls.CheckBoxNC()
        Me.PanelLegendTextLabel2 = New RenlevoControls.LabelNC()
        Me.chkShowLegendFrame = New RenlevoControls.CheckBoxNC()
        Me.PanelShowLegendFrame = New RenlevoControls.PanelNC()
        Me.chkShowLegendFill = New RenlevoControls.CheckBoxNC()
        Me.PanelLegendFill = New RenlevoControls.PanelNC()
        Me.chkGroupNewColumn = New RenlevoControls.CheckBoxNC()
        Me.cboGroups = New RenlevoControls.ComboBoxNC()
        Me.chkVNewColumn = New RenlevoControls.CheckBoxNC()
        Me.cboVariables = New RenlevoControls.ComboBoxNC()
        Me.chkSNewColumn = New RenlevoControls.CheckBoxNC()
        Me.cboColCat = New RenlevoControls.ComboBoxNC()
        Me.chkGroupVertSpace = New RenlevoControls.CheckBoxNC()
        Me.PanelGroupVertSpace = New RenlevoControls.PanelNC()
        Me.chkVertSpace = New RenlevoControls.CheckBoxNC()
        Me.PanelVertSpace = New RenlevoControls.PanelNC()
        Me.chkSVertSpace = New RenlevoControls.CheckBoxNC()
        Me.PanelSVertSpace = New RenlevoControls.PanelNC()
        Me.chkGroupCustomTitle = New RenlevoControls.CheckBoxNC()
        Me.PanelGroupCustomTitle = New RenlevoControls.PanelNC()
        Me.chkVCustomTitle = New RenlevoControls.CheckBoxNC()
        Me.PanelVCustomTitle = New RenlevoControls.PanelNC()
        Me.chkSCustomTitle = New RenlevoControls.CheckBoxNC()
        Me.PanelSCustomTitle = New RenlevoControls.PanelNC()
        Me.chkShowGroups = New RenlevoControls.CheckBoxNC()
        Me.panelshowgroups = New RenlevoControls.PanelNC()
        Me.PanelGroups2 = New RenlevoControls.PanelNC()
        Me.chkGrouptGroupCustomFont = New RenlevoControls.CheckBoxNC()
        Me.PanelGroupCustomFont = New RenlevoControls.PanelNC()
        Me.chkGroupCustomLabel = New RenlevoControls.CheckBoxNC()
        Me.PanelGroupCustomLabel = New RenlevoControls.LabelNC()
        Me.chkGroupCustomFil = New RenlevoControls.CheckBoxNC()
        Me.PanelGroupCustomFillLen = New RenlevoControls.PanelNC()
        Me.chkGroupCustomSize = New RenlevoControls.CheckBoxNC()
        Me.PanelGroupCustomSize = New RenlevoControls.PanelNC()
        Me.chkVCustomFont = New RenlevoControls.CheckBoxNC()
        Me.PanelVCustomFont = New RenlevoControls.PanelNC()
        Me.chkVCustomLayout = New RenlevoControls.CheckBoxNC()
        Me.PanelVCustomFillLen = New RenlevoControls.PanelNC()
        Me.chkVCustomSize = New RenlevoControls.CheckBoxNC()
        Me.PanelVCustomSize = New RenlevoControls.PanelNC()
        Me.chkVCustomLength = New RenlevoControls.CheckBoxNC()
        Me.PanelVCustomLength = New RenlevoControls.PanelNC()
        Me.chkSCustomFont = New RenlevoControls.CheckBoxNC()
        Me.PanelSCustomFont = New RenlevoControls.PanelNC()
        Me.chkSCustomLayout = New RenlevoControls.CheckBoxNC()
        Me.PanelSCustomFillLayout = New RenlevoControls.PanelNC()
        Me.chkSCustomSize = New RenlevoControls.CheckBoxNC()
        Me.PanelSCustomSize = New RenlevoControls.PanelNC()
        Me.chk1stTitleTextLabel = New RenlevoControls.CheckBoxNC()
        Me.Panel1stTitleTextLabel = New RenlevoControls.LabelNC()
        Me.chk2ndTitleTextLabel = New RenlevoControls.CheckBoxNC()
        Me.Panel2ndTitleTextLabel = New RenlevoControls.LabelNC()
        Me.chk1stTitleTextLabel3 = New RenlevoControls.CheckBoxNC()
        Me.Panel1stTitleTextLabel3 = New RenlevoControls.LabelNC()
        Me.chk2ndTitleTextLabel3 = New RenlevoControls.CheckBoxNC()
        Me.Panel2ndTitleTextLabel3 = New RenlevoControls.LabelNC()
        Me.chk1stTitleTextLabel1 = New RenlevoControls.CheckBoxNC()
        Me.Panel1stTitleTextLabel1 = New RenlevoControls.LabelNC()
        Me.chk2ndTitleTextLabel1 = New RenlevoControls.CheckBoxNC()
        Me.Panel2ndTitleTextLabel1 = New RenlevoControls.LabelNC()
        Me.chk1stTitleTextLabel4 = New RenlevoControls.CheckBoxNC()
        Me.Panel1stTitleTextLabel4 = New RenlevoControls.LabelNC()
        Me.chk2ndTitleTextLabel4 = New RenlevoControls.CheckBoxNC()
        Me.Panel2ndTitleTextLabel4 = New RenlevoControls.LabelNC()
        Me.ListSlot01 = New RenlevoControls.ListBoxNC()
        Me.ListSlot02 = New RenlevoControls.ListBoxNC()
        Me.LevelButton = New RenlevoControls.ButtonNC()
        Me.BackgroundFrameButton = New RenlevoControls.SplitButton()
        Me.RadioButtonM = New RenlevoControls.RadioButtonNC()
        Me.RadioButtonL = New RenlevoControls.RadioButtonNC()
        Me.RadioButtonK = New RenlevoControls.RadioButtonNC()
        Me.RadioButtonD = New RenlevoControls.RadioButtonNC()
        Me.RadioButtonA = New RenlevoControls.RadioButtonNC()
        Me.RadioButtonU = New RenlevoControls.RadioButtonNC()
        Me.RadioButtonT = New RenlevoControls.RadioButtonNC()
        Me.RadioButtonG = New RenlevoControls.RadioButtonNC()
        Me.RadioButtonC = New RenlevoControls.RadioButtonNC()
        Me.RadioButtonS = New RenlevoControls.RadioButtonNC()
        Me.RadioButtonR = New RenlevoControls.RadioButtonNC()
        Me.RadioButtonQ = New RenlevoControls.RadioButtonNC()
        Me.RadioButtonF = New RenlevoControls.RadioButtonNC()
        Me.RadioButtonB = New RenlevoControls.RadioButtonNC()
        Me.RadioButtonP = New RenlevoControls.RadioButtonNC()
        Me.RadioButtonO = New RenlevoControls.RadioButtonNC()
        Me.RadioButtonN = New RenlevoControls.RadioButtonNC()
        Me.RadioButtonE = New RenlevoControls.RadioButtonNC()
        Me.RadioButtonJ = New RenlevoControls.RadioButtonNC()
        Me.RadioButtonI = New RenlevoControls.RadioButtonNC()
        Me.RadioButtonH = New RenlevoControls.RadioButtonNC()
        Me.RadioButtonFour = New RenlevoControls.RadioButtonNC()
        Me.RadioButtonThree = New RenlevoControls.RadioButtonNC()
        Me.RadioButtonTwo = New RenlevoControls.RadioButtonNC()
        Me.RadioButtonOne = New RenlevoControls.RadioButtonNC()
        Me.PanelG = New RenlevoControls.PanelNC()
        Me.HeadingUnderline3 = New RenlevoControls.HeadingUnderline()
        Me.TabPageB = New System.Windows.Forms.TabPage()
        Me.PanelSlot03 = New RenlevoControls.PanelNC()
        Me.CancelButton = New RenlevoControls.ButtonNC()
        Me.HeadingLabelLine = New RenlevoControls.LabelNC()
        Me.MaxOS = New RenlevoControls.TextBoxNC()
        Me.MinOS = New RenlevoControls.TextBoxNC()
        Me.AxisCrossCombo3 = New RenlevoControls.ComboBoxNC()
        Me.AxisCrossCombo2 = New RenlevoControls.ComboBoxNC()
        Me.AxisCrossCombo0 = New RenlevoControls.ComboBoxNC()
        Me.AxisCrossCombo1 = New RenlevoControls.ComboBoxNC()
        Me.Line1T1 = New RenlevoControls.TextBoxNC()
        Me.Line1T2 = New RenlevoControls.TextBoxNC()
        Me.Line2T1 = New RenlevoControls.TextBoxNC()
        Me.Line2T2 = New RenlevoControls.TextBoxNC()
        Me.SuspendLayout()
        Me.panelNC44.Name = "panelNC44"
        Me.panelNC42.Name = "panelNC42"
        Me.panelNC47.Name = "panelNC47"
        Me.panelNC46.Name = "panelNC46"
        Me.panelNC51.Name = "panelNC51"
        Me.panelNC49.Name = "panelNC49"
        Me.panelNC53.Name = "panelNC53"
        Me.panelNC61.Name = "panelNC61"
        Me.panelNC62.Name = "panelNC62"
        Me.panelNC65.Name = "panelNC65"
        Me.panelNC64.Name = "panelNC64"
        Me.panelNC63.Name = "panelNC63"
        Me.tabButton_15.Name = "tabButton_15"
        Me.tabButton_14.Name = "tabButton_14"
        Me.tabButton_13.Name = "tabButton_13"
        Me.tabPage_13.Name = "tabPage_13"
        Me.tabPage_14.Name = "tabPage_14"
        Me.tabPage_15.Name = "tabPage_15"
        Me.tabPanel_13.Name = "tabPanel_13"
        Me.tabPanel_14.Name = "tabPanel_14"
        Me.tabPanel_15.Name = "tabPanel_15"
        Me.panelNC2.Name = "panelNC2"
        Me.headingUnderline5.Name = "headingUnderline5"
        Me.panelNC3.Name = "panelNC3"
        Me.headingUnderline15.Name = "headingUnderline15"
        Me.panelNC23.Name = "panelNC23"
        Me.headingUnderline19.Name = "headingUnderline19"
        Me.panelNC48.Name = "panelNC48"
        Me.headingUnderline22.Name = "headingUnderline22"
        Me.panelNC69.Name = "panelNC69"
        Me.headingUnderline26.Name = "headingUnderline26"
        Me.panelNC74.Name = "panelNC74"
        Me.headingUnderline29.Name = "headingUnderline29"
        Me.panelNC5.Name = "panelNC5"
        Me.headingUnderline36.Name = "headingUnderline36"
        Me.panelNC77.Name = "panelNC77"
        Me.headingUnderline37.Name = "headingUnderline37"
        Me.tabButton_16.Name = "tabButton_16"
        Me.tabPage_16.Name = "tabPage_16"
        Me.tabPanel_16.Name = "tabPanel_16"
        Me.labelNC10.Name = "labelNC10"
        Me.panelNC106.Name = "panelNC106"
        Me.headingUnderline46.Name = "headingUnderline46"
        Me.labelNC11.Name = "labelNC11"
        Me.labelNC16.Name = "labelNC16"
        Me.headingUnderline42.Name = "headingUnderline42"
        Me.spin_IntTransparency.Name = "spin_IntTransparency"
        Me.spin_BGTransparency.Name = "spin_BGTransparency"
        Me.label20.Name = "label20"
        Me.headingUnderline44.Name = "headingUnderline44"
        Me.label162.Name = "label162"
        Me.label163.Name = "label163"
        Me.headingUnderline43.Name = "headingUnderline43"
        Me.check_LegendFrame.Name = "check_LegendFrame"
        Me.panelNC107.Name = "panelNC107"
        Me.btn_LegendFrame.Name = "btn_LegendFrame"
        Me.spin_LegendTransparency.Name = "spin_LegendTransparency"
        Me.label157.Name = "label157"
        Me.btn_LegendFill.Name = "btn_LegendFill"
        Me.check_LegendFill.Name = "check_LegendFill"
        Me.panelNC109.Name = "panelNC109"
        Me.contextMenuStrip1.Name = "contextMenuStrip1"
        Me.tmS6_1.Name = "tmS6_1"
        Me.tmS6_2.Name = "tmS6_2"
        Me.tmS6_3.Name = "tmS6_3"
        Me.tmS6_4.Name = "tmS6_4"
        Me.tmS6_5.Name = "tmS6_5"
        Me.tmS6_6.Name = "tmS6_6"
        Me.tmS6_7.Name = "tmS6_7"
        Me.tmS6_8.Name = "tmS6_8"
        Me.tmS6_9.Name = "tmS6_9"
        Me.tmS6_10.Name = "tmS6_10"
        Me.tmS6_11.Name = "tmS6_11"
        Me.spin_LegendShiftH.Name = "spin_LegendShiftH"
        Me.spin_LegendShiftV.Name = "spin_LegendShiftV"
        Me.spin_DataWidth.Name = "spin_DataWidth"
        Me.spin_DataHeight.Name = "spin_DataHeight"
        Me.contextMenuStrip2.Name = "contextMenuStrip2"
        Me.tsM2_1.Name = "tsM2_1"
        Me.tsM2_2.Name = "tsM2_2"
        Me.tsM2_3.Name = "tsM2_3"
        Me.tsM2_4.Name = "tsM2_4"
        Me.tsM2_5.Name = "tsM2_5"
        Me.tsM2_6.Name = "tsM2_6"
        Me.tsM2_7.Name = "tsM2_7"
        Me.tsM2_8.Name = "tsM2_8"
        Me.tsM2_9.Name = "tsM2_9"
        Me.tsM2_10.Name = "tsM2_10"
        Me.tsM2_11.Name = "tsM2_11"
        Me.spin_LegendMarginLeft.Name = "spin_LegendMarginLeft"
        Me.label167.Name = "label167"
        Me.spin_NumRows.Name = "spin_NumRows"
        Me.shapeContainer2.Name = "shapeContainer2"
        Me.shapeContainer1.Name = "shapeContainer1"
        Me.shapeContainer4.Name = "shapeContainer4"
        Me.shapeContainer5.Name = "shapeContainer5"
        Me.label169.Name = "label169"
        Me.panel8.Name = "panel8"
        Me.headingUnderline51.Name = "headingUnderline51"
        Me.tabControlNC1.Name = "tabControlNC1"
        Me.tabPage4.Name = "tabPage4"
        Me.tabPage8.Name = "tabPage8"
        Me.panelNC1.Name = "panelNC1"
        Me.panelNC111.Name = "panelNC111"
        Me.radio_5.Name = "radio_5"
        Me.radio_14.Name = "radio_14"
        Me.radio_9.Name = "radio_9"
        Me.radio4.Name = "radio4"
        Me.radio_18.Name = "radio_18"
        Me.radio_13.Name = "radio_13"
        Me.radio_8.Name = "radio_8"
        Me.radio_21.Name = "radio_21"
        Me.radio_20.Name = "radio_20"
        Me.radio_19.Name = "radio_19"
        Me.radio_3.Name = "radio_3"
        Me.radio_2.Name = "radio_2"
        Me.radio_1.Name = "radio_1"
        Me.radio_17.Name = "radio_17"
        Me.radio_16.Name = "radio_16"
        Me.radio_15.Name = "radio_15"
        Me.radio_12.Name = "radio_12"
        Me.radio_11.Name = "radio_11"
        Me.radio_10.Name = "radio_10"
        Me.radio_7.Name = "radio_7"
        Me.radio_6.Name = "radio_6"
        Me.panelNC115.Name = "panelNC115"
        Me.spin_GLabelSymbolSizeI.Name = "spin_GLabelSymbolSizeI"
        Me.btn_GLabelFontI.Name = "btn_GLabelFontI"
        Me.panelNC120.Name = "panelNC120"
        Me.panelNC127.Name = "panelNC127"
        Me.headingUnderline25.Name = "headingUnderline25"
        Me.panelNC128.Name = "panelNC128"
        Me.textBox_RefLineY2.Name = "textBox_RefLineY2"
        Me.labelNC38.Name = "labelNC38"
        Me.textBox_RefLineX2.Name = "textBox_RefLineX2"
        Me.labelNC43.Name = "labelNC43"
        Me.textBox_RefLineY1.Name = "textBox_RefLineY1"
        Me.labelNC44.Name = "labelNC44"
        Me.textBox_RefLineX1.Name = "textBox_RefLineX1"
        Me.btn_RefLine.Name = "btn_RefLine"
        Me.btn_AddLine.Name = "btn_AddLine"
        Me.labelNC2.Name = "labelNC2"
        Me.labelNC3.Name = "labelNC3"
        Me.labelNC14.Name = "labelNC14"
        Me.labelNC47.Name = "labelNC47"
        Me.labelNC48.Name = "labelNC48"
        Me.labelNC49.Name = "labelNC49"
        Me.labelNC46.Name = "labelNC46"
        Me.panelNC129.Name = "panelNC129"
        Me.btn_AddComment.Name = "btn_AddComment"
        Me.ShapeContainer3.Name = "ShapeContainer3"
        Me.label217.Name = "label217"
        Me.panelNC134.Name = "panelNC134"
        Me.headingUnderline65.Name = "headingUnderline65"
        Me.panelNC133.Name = "panelNC133"
        Me.headingUnderline64.Name = "headingUnderline64"
        Me.label218.Name = "label218"
        Me.spin_LegendMarginRight.Name = "spin_LegendMarginRight"
        Me.label219.Name = "label219"
        Me.label220.Name = "label220"
        Me.spin_LegendMarginTop.Name = "spin_LegendMarginTop"
        Me.panelNC136.Name = "panelNC136"
        Me.headingUnderline67.Name = "headingUnderline67"
        Me.spin_LegendMarginBottom.Name = "spin_LegendMarginBottom"
        Me.label229.Name = "label229"
        Me.spin_LegMargInBetweenColumns.Name = "spin_LegMargInBetweenColumns"
        Me.spin_LegMargInBottom.Name = "spin_LegMargInBottom"
        Me.spin_LegMargInTop.Name = "spin_LegMargInTop"
        Me.spin_LegMargInRight.Name = "spin_LegMargInRight"
        Me.spin_LegMargInLeft.Name = "spin_LegMargInLeft"
        Me.dropDown_LegendVertSpacingGrp.Name = "dropDown_LegendVertSpacingGrp"
        Me.labelNC64.Name = "labelNC64"
        Me.dropDown_LegendUseSizeGrp.Name = "dropDown_LegendUseSizeGrp"
        Me.labelNC41.Name = "labelNC41"
        Me.dropDown_LegendDispSymGrp.Name = "dropDown_LegendDispSymGrp"
        Me.labelNC65.Name = "labelNC65"
        Me.check_GLabelCustomSize.Name = "check_GLabelCustomSize"
        Me.panelNC137.Name = "panelNC137"
        Me.check_LegendNewColValue.Name = "check_LegendNewColValue"
        Me.check_LegendNewColRefSym.Name = "check_LegendNewColRefSym"
        Me.check_LegendShowGroup.Name = "check_LegendShowGroup"
        Me.panelNC135.Name = "panelNC135"
        Me.panelNC140.Name = "panelNC140"
        Me.label222.Name = "label222"
        Me.check_SLabelCustomSize.Name = "check_SLabelCustomSize"
        Me.dropDown_LegendDispSymRefSym.Name = "dropDown_LegendDispSymRefSym"
        Me.labelNC66.Name = "labelNC66"
        Me.dropDown_LegendUseSizeRefSym.Name = "dropDown_LegendUseSizeRefSym"
        Me.labelNC67.Name = "labelNC67"
        Me.label215.Name = "label215"
        Me.label221.Name = "label221"
        Me.spin_SLabelSymbolSize.Name = "spin_SLabelSymbolSize"
        Me.label203.Name = "label203"
        Me.spin_LegendMargSymText.Name = "spin_LegendMargSymText"
        Me.dropDown_NumLegendColumns.Name = "dropDown_NumLegendColumns"
        Me.label230.Name = "label230"
        Me.labelNC58.Name = "labelNC58"
        Me.dropDown_LegendEntryOrder.Name = "dropDown_LegendEntryOrder"
        Me.check_LegendNewColGroup.Name = "check_LegendNewColGroup"
        Me.label231.Name = "label231"
        Me.panelNC139.Name = "panelNC139"
        Me.check_LegendShowTitle2.Name = "check_LegendShowTitle2"
        Me.panelNC101.Name = "panelNC101"
        Me.btn_Legend2Shift.Name = "btn_Legend2Shift"
        Me.combo_Legend2.Name = "combo_Legend2"
        Me.label22.Name = "label22"
        Me.label43.Name = "label43"
        Me.label42.Name = "label42"
        Me.label24.Name = "label24"
        Me.label23.Name = "label23"
        Me.tabPage7.Name = "tabPage7"
        Me.label104.Name = "label104"
        Me.btn_NumberMajorTicksY.Name = "btn_NumberMajorTicksY"
        Me.btn_ExtendYAxis.Name = "btn_ExtendYAxis"
        Me.btn_ExtendXAxis.Name = "btn_ExtendXAxis"
        Me.panelNC4.Name = "panelNC4"
        Me.headingUnderline2.Name = "headingUnderline2"
        Me.labelNC13.Name = "labelNC13"
        Me.labelNC15.Name = "labelNC15"
        Me.labelNC1.Name = "labelNC1"
        Me.labelNC9.Name = "labelNC9"
        Me.panelNC20.Name = "panelNC20"
        Me.headingUnderline18.Name = "headingUnderline18"
        Me.labelNC17.Name = "labelNC17"
        Me.dropDown_ScaleY.Name = "dropDown_ScaleY"
        Me.panelNC29.Name = "panelNC29"
        Me.label47.Name = "label47"
        Me.dropDown_LogBaseY.Name = "dropDown_LogBaseY"
        Me.dropDown_LogFormatY.Name = "dropDown_LogFormatY"
        Me.label51.Name = "label51"
        Me.labelNC19.Name = "labelNC19"
        Me.labelNC20.Name = "labelNC20"
        Me.labelNC21.Name = "labelNC21"
        Me.panelNC43.Name = "panelNC43"
        Me.btn_NumberMinorTicksY.Name = "btn_NumberMinorTicksY"
        Me.headingUnderline20.Name = "headingUnderline20"
        Me.btn_LegendOrderDown.Name = "btn_LegendOrderDown"
        Me.btn_LegendOrderUp.Name = "btn_LegendOrderUp"
        Me.label107.Name = "label107"
        Me.btn_LegendEntryOrderDown.Name = "btn_LegendEntryOrderDown"
        Me.btn_LegendEntryOrderUp.Name = "btn_LegendEntryOrderUp"
        Me.listBox_LegendEntryOrder.Name = "listBox_LegendEntryOrder"
        Me.btn_DeleteLine.Name = "btn_DeleteLine"
        Me.btn_DeleteSymbol.Name = "btn_DeleteSymbol"
        Me.btn_DeleteComment.Name = "btn_DeleteComment"
        Me.panelNC66.Name = "panelNC66"
        Me.btn_PaintDown.Name = "btn_PaintDown"
        Me.btn_PaintUp.Name = "btn_PaintUp"
        Me.listBox_DrawOrder.Name = "listBox_DrawOrder"
        Me.label111.Name = "label111"
        Me.headingLine4.Name = "headingLine4"
        Me.btn_PaintLast.Name = "btn_PaintLast"
        Me.btn_PaintFirst.Name = "btn_PaintFirst"
        Me.label108.Name = "label108"
        Me.combo_XAxisMax.Name = "combo_XAxisMax"
        Me.combo_XAxisMin.Name = "combo_XAxisMin"
        Me.combo_YAxisMax.Name = "combo_YAxisMax"
        Me.combo_YAxisMin.Name = "combo_YAxisMin"
        Me.combo_XLineMax.Name = "combo_XLineMax"
        Me.combo_XLineMin.Name = "combo_XLineMin"
        Me.FormBackPanel.Name = "FormBackPanel"
        Me.MainSplitter.Name = "MainSplitter"
        Me.MainSplitter.Size = New System.Drawing.Size(1200, 900)
        Me.SideSplitter.Name = "SideSplitter"
        Me.SideSplitter.Size = New System.Drawing.Size(1200, 900)
        Me.AccentBorderPanel.Name = "AccentBorderPanel"
        Me.ContentPanel.Name = "ContentPanel"
        Me.FooterBorderPanel.Name = "FooterBorderPanel"
        Me.HeaderPanel2.Name = "HeaderPanel2"
        Me.SaveButton.Name = "SaveButton"
        Me.PrintButton.Name = "PrintButton"
        Me.NewButton.Name = "NewButton"
        Me.OpenButton.Name = "OpenButton"
        Me.DeleteButton.Name = "DeleteButton"
        Me.ExportButton.Name = "ExportButton"
        Me.ImportButton.Name = "ImportButton"
        Me.RefreshButton.Name = "RefreshButton"
        Me.ZoomInButton.Name = "ZoomInButton"
        Me.ZoomOutButton.Name = "ZoomOutButton"
        Me.UndoButton.Name = "UndoButton"
        Me.RedoButton.Name = "RedoButton"
        Me.MainTabs.Name = "MainTabs"
        Me.FirstTab.Name = "FirstTab"
        Me.TitleLabelPanel.Name = "TitleLabelPanel"
        Me.SecondTab.Name = "SecondTab"
        Me.SubtitlePanel.Name = "SubtitlePanel"
        Me.ThirdTab.Name = "ThirdTab"
        Me.NotesPanel.Name = "NotesPanel"
        Me.FourthTab.Name = "FourthTab"
        Me.StatusPanel.Name = "StatusPanel"
        Me.FifthTab.Name = "FifthTab"
        Me.FooterLabelPanel.Name = "FooterLabelPanel"
        Me.SixthTab.Name = "SixthTab"
        Me.DetailPanel.Name = "DetailPanel"
        Me.SeventhTab.Name = "SeventhTab"
        Me.SummaryPanel.Name = "SummaryPanel"
        Me.EighthTab.Name = "EighthTab"
        Me.ListPanel.Name = "ListPanel"
        Me.NinthTab.Name = "NinthTab"
        Me.ToolbarPanel.Name = "ToolbarPanel"
        Me.SidePanel.Name = "SidePanel"
        Me.AccentTopPanel.Name = "AccentTopPanel"
        Me.TitleLabel.Name = "TitleLabel"
        Me.SubtitleLabel.Name = "SubtitleLabel"
        Me.HeadingRule.Name = "HeadingRule"
        Me.PrimaryUnderline.Name = "PrimaryUnderline"
        Me.SecondaryUnderline.Name = "SecondaryUnderline"
        Me.CaptionLabel.Name = "CaptionLabel"
        Me.FooterLabel.Name = "FooterLabel"
        Me.FilterCombo.Name = "FilterCombo"
        Me.SortCombo.Name = "SortCombo"
        Me.HintLabel.Name = "HintLabel"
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
        Me.TabControl1.Name = "TabControl1"
        Me.TabPage_1.Name = "TabPage_1"
        Me.TabPanel_1.Name = "TabPanel_1"
        Me.TabPage_2.Name = "TabPage_2"
        Me.TabPanel_2.Name = "TabPanel_2"
        Me.TabPage_4.Name = "TabPage_4"
        Me.TabPanel_4.Name = "TabPanel_4"
        Me.TabPage_6.Name = "TabPage_6"
        Me.TabPanel_6.Name = "TabPanel_6"
        Me.TabPage_7.Name = "TabPage_7"
        Me.TabPanel_7.Name = "TabPanel_7"
        Me.TabPage_8.Name = "TabPage_8"
        Me.TabPanel_8.Name = "TabPanel_8"
        Me.TabPage_9.Name = "TabPage_9"
        Me.TabPanel_9.Name = "TabPanel_9"
        Me.TabPage_10.Name = "TabPage_10"
        Me.TabPanel_10.Name = "TabPanel_10"
        Me.TabPage_11.Name = "TabPage_11"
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
        Me.Btn_BackgroundFill.Name = "Btn_BackgroundFill"
        Me.Check_MajorGridX.Name = "Check_MajorGridX"
        Me.Check_Line1Hort.Name = "Check_Line1Hort"
        Me.Check_Line2Vert.Name = "Check_Line2Vert"
        Me.Check_MajorGridY.Name = "Check_MajorGridY"
        Me.Check_Line1Vert.Name = "Check_Line1Vert"
        Me.Check_MinorGridY.Name = "Check_MinorGridY"
        Me.Check_Line2Hort.Name = "Check_Line2Hort"
        Me.PanelNC7.Name = "PanelNC7"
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
        Me.TabPage_5.Name = "TabPage_5"
        Me.TabButton_11.Name = "TabButton_11"
        Me.TabPanel_5.Name = "TabPanel_5"
        Me.TabPage_3.Name = "TabPage_3"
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
        Me.Check_TopLabel.Name = "Check_TopLabel"
        Me.PanelNC19.Name = "PanelNC19"
        Me.Btn_LeftAxisLine.Name = "Btn_LeftAxisLine"
        Me.Btn_BottomAxisLine.Name = "Btn_BottomAxisLine"
        Me.Btn_Line2Vert.Name = "Btn_Line2Vert"
        Me.Btn_Line1Vert.Name = "Btn_Line1Vert"
        Me.Btn_GridMinorV.Name = "Btn_GridMinorV"
        Me.Btn_GridMajorV.Name = "Btn_GridMajorV"
        Me.Btn_Line2Hort.Name = "Btn_Line2Hort"
        Me.Btn_Line1Hort.Name = "Btn_Line1Hort"
        Me.Btn_GridMajorH.Name = "Btn_GridMajorH"
        Me.PanelNC27.Name = "PanelNC27"
        Me.PanelNC17.Name = "PanelNC17"
        Me.Btn_LayoutGrpLabelUpper.Name = "Btn_LayoutGrpLabelUpper"
        Me.Btn_LayoutNumLabelLower.Name = "Btn_LayoutNumLabelLower"
        Me.Btn_TitleBottom2Shift.Name = "Btn_TitleBottom2Shift"
        Me.Btn_TitleTop1Shift.Name = "Btn_TitleTop1Shift"
        Me.Btn_TitleBottom1Shift.Name = "Btn_TitleBottom1Shift"
        Me.Btn_TitleTop2Shift.Name = "Btn_TitleTop2Shift"
        Me.Btn_LayoutNumTickLabelLower.Name = "Btn_LayoutNumTickLabelLower"
        Me.Btn_LayoutGrpTickLabelLower.Name = "Btn_LayoutGrpTickLabelLower"
        Me.Btn_LegendShift.Name = "Btn_LegendShift"
        Me.Panel1.Name = "Panel1"
        Me.HeadingUnderline11.Name = "HeadingUnderline11"
        Me.PanelNC9.Name = "PanelNC9"
        Me.Btn_LayoutGrpLabelLower.Name = "Btn_LayoutGrpLabelLower"
        Me.Combo_BottomLabel.Name = "Combo_BottomLabel"
        Me.Btn_BottomAxisLabelFont.Name = "Btn_BottomAxisLabelFont"
        Me.PanelNC11.Name = "PanelNC11"
        Me.Btn_LayoutNumLabelUpper.Name = "Btn_LayoutNumLabelUpper"
        Me.Combo_RightLabel.Name = "Combo_RightLabel"
        Me.Btn_RightAxisLabelFont.Name = "Btn_RightAxisLabelFont"
        Me.Panel3.Name = "Panel3"
        Me.Btn_RightAxisLine.Name = "Btn_RightAxisLine"
        Me.Btn_TopAxisLine.Name = "Btn_TopAxisLine"
        Me.PanelNC34.Name = "PanelNC34"
        Me.Btn_LayoutNumTickLabelUpper.Name = "Btn_LayoutNumTickLabelUpper"
        Me.Btn_RightRefLabFont.Name = "Btn_RightRefLabFont"
        Me.PanelNC35.Name = "PanelNC35"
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
        Me.TabButton_12.Name = "TabButton_12"
        Me.TabPage_12.Name = "TabPage_12"
        Me.TabPanel_12.Name = "TabPanel_12"
        Me.PanelBlueBorder3.Name = "PanelBlueBorder3"
        Me.PanelNC40.Name = "PanelNC40"
        Me.HeadingUnderline17.Name = "HeadingUnderline17"
        Me.LabelNC29.Name = "LabelNC29"
        Me.LabelNC30.Name = "LabelNC30"
        Me.LabelNC31.Name = "LabelNC31"
        Me.LabelNC34.Name = "LabelNC34"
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
        Me.Radio_4.Name = "Radio_4"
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
        Me.PanelNC86.Name = "PanelNC86"
        Me.PanelNC85.Name = "PanelNC85"
        Me.PanelNC84.Name = "PanelNC84"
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
        Me.PanelNC81.Name = "PanelNC81"
        Me.PanelNC83.Name = "PanelNC83"
        Me.Spin_VLabelLengthI.Name = "Spin_VLabelLengthI"
        Me.PanelNC93.Name = "PanelNC93"
        Me.Spin_VLabelWidthI.Name = "Spin_VLabelWidthI"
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
        Me.Label192.Name = "Label192"
        Me.Spin_VLabelLength.Name = "Spin_VLabelLength"
        Me.Label193.Name = "Label193"
        Me.LabelNC54.Name = "LabelNC54"
        Me.DropDown_VLabelWidthSource.Name = "DropDown_VLabelWidthSource"
        Me.HeadingUnderline59.Name = "HeadingUnderline59"
        Me.PanelNC98.Name = "PanelNC98"
        Me.PanelNC99.Name = "PanelNC99"
        Me.PanelNC102.Name = "PanelNC102"
        Me.Btn_SLabelShiftI.Name = "Btn_SLabelShiftI"
        Me.PanelNC119.Name = "PanelNC119"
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
        Me.Spin_SLabelSymbolSizeI.Name = "Spin_SLabelSymbolSizeI"
        Me.Btn_Legend2Font.Name = "Btn_Legend2Font"
        Me.Check_LegendShowTitle.Name = "Check_LegendShowTitle"
        Me.PanelNC141.Name = "PanelNC141"
        Me.Spin_GLabVSpace.Name = "Spin_GLabVSpace"
        Me.Check_LegendVSpaceGroup.Name = "Check_LegendVSpaceGroup"
        Me.PanelNC143.Name = "PanelNC143"
        Me.Spin_VLabVSpace.Name = "Spin_VLabVSpace"
        Me.Check_LegendVSpaceValue.Name = "Check_LegendVSpaceValue"
        Me.PanelNC144.Name = "PanelNC144"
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
        Me.LabelNC52.Name = "LabelNC52"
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
        Me.DropDown_ShowLegend.Name = "DropDown_ShowLegend"
        Me.PanelNC110.Name = "PanelNC110"
        Me.RichTextBox_Notes.Name = "RichTextBox_Notes"
        Me.PanelNC112.Name = "PanelNC112"
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.Menu_File.Name = "Menu_File"
        Me.Menu_File_New.Name = "Menu_File_New"
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.Menu_File_Load.Name = "Menu_File_Load"
        Me.Menu_File_Save.Name = "Menu_File_Save"
        Me.Menu_File_OK.Name = "Menu_File_OK"
        Me.Menu_Help.Name = "Menu_Help"
        Me.Menu_Help_Plot.Name = "Menu_Help_Plot"
        Me.Panel_Help.Name = "Panel_Help"
        Me.Menu_File_Cancel.Name = "Menu_File_Cancel"
        Me.Btn_Help.Name = "Btn_Help"
        Me.TabButton_17.Name = "TabButton_17"
        Me.TabPage_17.Name = "TabPage_17"
        Me.TabButton_18.Name = "TabButton_18"
        Me.TabPanel_17.Name = "TabPanel_17"
        Me.TabPage_18.Name = "TabPage_18"
        Me.TabPanel_18.Name = "TabPanel_18"
        Me.Label150.Name = "Label150"
        Me.Label149.Name = "Label149"
        Me.Label14.Name = "Label14"
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.Btn_ExDetach.Name = "Btn_ExDetach"
        Me.Check_GridBetweenX.Name = "Check_GridBetweenX"
        Me.PanelNC154.Name = "PanelNC154"
        Me.Btn_GridBetweenX.Name = "Btn_GridBetweenX"
        Me.LabelNC75.Name = "LabelNC75"
        Me.Spin_CutOff.Name = "Spin_CutOff"
        Me.PanelNC189.Name = "PanelNC189"
        Me.PanelNC199.Name = "PanelNC199"
        Me.Btn_DendroLines.Name = "Btn_DendroLines"
        Me.PanelNC204.Name = "PanelNC204"
        Me.PanelNC206.Name = "PanelNC206"
        Me.Btn_DendroFills.Name = "Btn_DendroFills"
        Me.Check_DendroFill.Name = "Check_DendroFill"
        Me.Check_DendroLines.Name = "Check_DendroLines"
        Me.HeadingUnderline40.Name = "HeadingUnderline40"
        Me.PanelNC208.Name = "PanelNC208"
        Me.HeadingUnderline45.Name = "HeadingUnderline45"
        Me.HeadingLine14.Name = "HeadingLine14"
        Me.HeadingLine13.Name = "HeadingLine13"
        Me.HeadingLine12.Name = "HeadingLine12"
        Me.HeadingLine15.Name = "HeadingLine15"
        Me.PanelNC12.Name = "PanelNC12"
        Me.HeadingUnderline48.Name = "HeadingUnderline48"
        Me.PanelNC211.Name = "PanelNC211"
        Me.HeadingLine5.Name = "HeadingLine5"
        Me.Btn_RightRefLabFormat.Name = "Btn_RightRefLabFormat"
        Me.Btn_LeftRefLabFormat.Name = "Btn_LeftRefLabFormat"
        Me.Check_NonClusteredFill.Name = "Check_NonClusteredFill"
        Me.PanelNC6.Name = "PanelNC6"
        Me.Btn_NonClusterLines.Name = "Btn_NonClusterLines"
        Me.Check_NonClusterLines.Name = "Check_NonClusterLines"
        Me.PanelNC16.Name = "PanelNC16"
        Me.Spin_NonClusteredTransparency.Name = "Spin_NonClusteredTransparency"
        Me.LabelNC40.Name = "LabelNC40"
        Me.Btn_NonClusteredFill.Name = "Btn_NonClusteredFill"
        Me.Radio_Right.Name = "Radio_Right"
        Me.Radio_Up.Name = "Radio_Up"
        Me.Radio_Down.Name = "Radio_Down"
        Me.Radio_Left.Name = "Radio_Left"
        Me.PanelNC18.Name = "PanelNC18"
        Me.PanelNC21.Name = "PanelNC21"
        Me.PanelNC22.Name = "PanelNC22"
        Me.PanelNC13.Name = "PanelNC13"
        Me.PanelNC30.Name = "PanelNC30"
        Me.HeadingUnderline1.Name = "HeadingUnderline1"
        Me.DropDown_LinkType.Name = "DropDown_LinkType"
        Me.ButtonNC1.Name = "ButtonNC1"
        Me.Menu_Help_CommonComponents.Name = "Menu_Help_CommonComponents"
        Me.Check_CancelInteractive.Name = "Check_CancelInteractive"
        Me.ComboBoxPrimary.Name = "ComboBoxPrimary"
        Me.ButtonFirst.Name = "ButtonFirst"
        Me.CheckBoxFirst.Name = "CheckBoxFirst"
        Me.PanelFirst.Name = "PanelFirst"
        Me.SpinBoxFirst.Name = "SpinBoxFirst"
        Me.CheckBoxSecond.Name = "CheckBoxSecond"
        Me.PanelSecond.Name = "PanelSecond"
        Me.SpinBoxSecond.Name = "SpinBoxSecond"
        Me.CheckBoxThird.Name = "CheckBoxThird"
        Me.PanelThird.Name = "PanelThird"
        Me.SpinBoxThird.Name = "SpinBoxThird"
        Me.CheckBoxFourth.Name = "CheckBoxFourth"
        Me.SpinBoxFourth.Name = "SpinBoxFourth"
        Me.LabelFirst.Name = "LabelFirst"
        Me.CheckedListFirst.Name = "CheckedListFirst"
        Me.CheckedListSecond.Name = "CheckedListSecond"
        Me.CheckedListThird.Name = "CheckedListThird"
        Me.LabelSecond.Name = "LabelSecond"
        Me.CheckedListFourth.Name = "CheckedListFourth"
        Me.CheckedListFifth.Name = "CheckedListFifth"
        Me.CheckedListSixth.Name = "CheckedListSixth"
        Me.PanelFourth.Name = "PanelFourth"
        Me.PanelFifth.Name = "PanelFifth"
        Me.TextBoxFirst.Name = "TextBoxFirst"
        Me.CheckBoxFifth.Name = "CheckBoxFifth"
        Me.ButtonSecond.Name = "ButtonSecond"
        Me.ButtonThird.Name = "ButtonThird"
        Me.PanelSixth.Name = "PanelSixth"
        Me.ButtonFourth.Name = "ButtonFourth"
        Me.ButtonFifth.Name = "ButtonFifth"
        Me.TextBoxSecond.Name = "TextBoxSecond"
        Me.CheckBoxSixth.Name = "CheckBoxSixth"
        Me.PanelSeventh.Name = "PanelSeventh"
        Me.ButtonSixth.Name = "ButtonSixth"
        Me.ButtonSeventh.Name = "ButtonSeventh"
        Me.TextBoxThird.Name = "TextBoxThird"
        Me.CheckBoxSeventh.Name = "CheckBoxSeventh"
        Me.PanelEighth.Name = "PanelEighth"
        Me.HeadingUnderlineFirst.Name = "HeadingUnderlineFirst"
        Me.LabelThird.Name = "LabelThird"
        Me.LabelFourth.Name = "LabelFourth"
        Me.LabelFifth.Name = "LabelFifth"
        Me.LabelSixth.Name = "LabelSixth"
        Me.LabelSeventh.Name = "LabelSeventh"
        Me.LabelEighth.Name = "LabelEighth"
        Me.LabelNinth.Name = "LabelNinth"
        Me.LabelTenth.Name = "LabelTenth"
        Me.LabelEleventh.Name = "LabelEleventh"
        Me.TabControlMain.Name = "TabControlMain"
        Me.TabPageFirst.Name = "TabPageFirst"
        Me.PanelNinth.Name = "PanelNinth"
        Me.HeadingUnderlineSecond.Name = "HeadingUnderlineSecond"
        Me.TabPageSecond.Name = "TabPageSecond"
        Me.LabelTwelfth.Name = "LabelTwelfth"
        Me.mnuFile_15.Name = "mnuFile_15"
        Me.SplitButton01.Name = "SplitButton01"
        Me.SplitButton10.Name = "SplitButton10"
        Me.SplitButton11.Name = "SplitButton11"
        Me.SplitButton02.Name = "SplitButton02"
        Me.SplitButton06.Name = "SplitButton06"
        Me.SplitButton05.Name = "SplitButton05"
        Me.SplitButton09.Name = "SplitButton09"
        Me.OptionsSplitButton.Name = "OptionsSplitButton"
        Me.SplitButton04.Name = "SplitButton04"
        Me.SplitButton03.Name = "SplitButton03"
        Me.SplitButton08.Name = "SplitButton08"
        Me.SplitButton07.Name = "SplitButton07"
        Me.OutsideLine.Name = "OutsideLine"
        Me.PrimarySplitButton.Name = "PrimarySplitButton"
        Me.SplitButtonA.Name = "SplitButtonA"
        Me.SplitAction.Name = "SplitAction"
        Me.PrintSplitButton.Name = "PrintSplitButton"
        Me.SplitButton2.Name = "SplitButton2"
        Me.SplitButton12.Name = "SplitButton12"
        Me.SecondarySplitButton.Name = "SecondarySplitButton"
        Me.SplitButton1.Name = "SplitButton1"
        Me.PreviewLabels.Name = "PreviewLabels"
        Me.DendroPicture.Name = "DendroPicture"
        Me.YBar_SplitContainer.Name = "YBar_SplitContainer"
        Me.YBar_SplitContainer.Size = New System.Drawing.Size(1200, 900)
        Me.FourthRadio.Name = "FourthRadio"
        Me.FirstRadio.Name = "FirstRadio"
        Me.ThirdRadio.Name = "ThirdRadio"
        Me.SecondRadio.Name = "SecondRadio"
        Me.ButtonB.Name = "ButtonB"
        Me.ButtonSlot09.Name = "ButtonSlot09"
        Me.Button3.Name = "Button3"
        Me.ButtonSlot10.Name = "ButtonSlot10"
        Me.ButtonC.Name = "ButtonC"
        Me.ButtonSlot11.Name = "ButtonSlot11"
        Me.CheckBoxNc6.Name = "CheckBoxNc6"
        Me.NcPanel09.Name = "NcPanel09"
        Me.CheckBoxNc7.Name = "CheckBoxNc7"
        Me.NcPanel08.Name = "NcPanel08"
        Me.CheckBoxNc9.Name = "CheckBoxNc9"
        Me.NcPanel07.Name = "NcPanel07"
        Me.CheckBoxNc8.Name = "CheckBoxNc8"
        Me.NcPanel06.Name = "NcPanel06"
        Me.NcCheckBox03.Name = "NcCheckBox03"
        Me.NcPanel05.Name = "NcPanel05"
        Me.NcComboBox04.Name = "NcComboBox04"
        Me.NcCheckBox04.Name = "NcCheckBox04"
        Me.NcPanel04.Name = "NcPanel04"
        Me.NcComboBox03.Name = "NcComboBox03"
        Me.NcCheckBox01.Name = "NcCheckBox01"
        Me.NcPanel11.Name = "NcPanel11"
        Me.NcComboBox02.Name = "NcComboBox02"
        Me.NcCheckBox02.Name = "NcCheckBox02"
        Me.NcPanel10.Name = "NcPanel10"
        Me.NcComboBox01.Name = "NcComboBox01"
        Me.ButtonNc4.Name = "ButtonNc4"
        Me.ButtonNc6.Name = "ButtonNc6"
        Me.ButtonNc7.Name = "ButtonNc7"
        Me.ButtonNc5.Name = "ButtonNc5"
        Me.Button04.Name = "Button04"
        Me.Button06.Name = "Button06"
        Me.Button05.Name = "Button05"
        Me.Button03.Name = "Button03"
        Me.NcButton11.Name = "NcButton11"
        Me.NcButton09.Name = "NcButton09"
        Me.NcButton07.Name = "NcButton07"
        Me.NcButton05.Name = "NcButton05"
        Me.NcButton10.Name = "NcButton10"
        Me.NcButton08.Name = "NcButton08"
        Me.NcButton06.Name = "NcButton06"
        Me.NcButton04.Name = "NcButton04"
        Me.CheckBoxNc19.Name = "CheckBoxNc19"
        Me.CheckBoxNc18.Name = "CheckBoxNc18"
        Me.Panel06.Name = "Panel06"
        Me.CheckBox13.Name = "CheckBox13"
        Me.Panel03.Name = "Panel03"
        Me.CheckBoxNc17.Name = "CheckBoxNc17"
        Me.Panel05.Name = "Panel05"
        Me.ComboBoxNc8.Name = "ComboBoxNc8"
        Me.ComboBox02.Name = "ComboBox02"
        Me.ComboBoxNc9.Name = "ComboBoxNc9"
        Me.ComboBox01.Name = "ComboBox01"
        Me.ButtonNc8.Name = "ButtonNc8"
        Me.Button02.Name = "Button02"
        Me.Button07.Name = "Button07"
        Me.Button13.Name = "Button13"
        Me.Button12.Name = "Button12"
        Me.Button14.Name = "Button14"
        Me.ButtonNc9.Name = "ButtonNc9"
        Me.Button01.Name = "Button01"
        Me.Button16.Name = "Button16"
        Me.Button11.Name = "Button11"
        Me.Button08.Name = "Button08"
        Me.Button2.Name = "Button2"
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox3.Name = "TextBox3"
        Me.TextBox2.Name = "TextBox2"
        Me.SpinBox1.Name = "SpinBox1"
        Me.SpinBox2.Name = "SpinBox2"
        Me.SpinBox3.Name = "SpinBox3"
        Me.ComboSlot01.Name = "ComboSlot01"
        Me.ComboSlot03.Name = "ComboSlot03"
        Me.ComboSlot02.Name = "ComboSlot02"
        Me.ComboSlot05.Name = "ComboSlot05"
        Me.ComboSlot07.Name = "ComboSlot07"
        Me.ComboSlot04.Name = "ComboSlot04"
        Me.ComboSlot06.Name = "ComboSlot06"
        Me.ComboSlot09.Name = "ComboSlot09"
        Me.Axis0MinLineComboBox.Name = "Axis0MinLineComboBox"
        Me.ComboSlot08.Name = "ComboSlot08"
        Me.Axis0MaxLineComboBox.Name = "Axis0MaxLineComboBox"
        Me.Axis0CrossComboBox.Name = "Axis0CrossComboBox"
        Me.Axis1CrossComboBox.Name = "Axis1CrossComboBox"
        Me.Axis3CrossComboBox.Name = "Axis3CrossComboBox"
        Me.Axis2CrossComboBox.Name = "Axis2CrossComboBox"
        Me.ExtraGridLineComboBox1.Name = "ExtraGridLineComboBox1"
        Me.ExtraGridLineComboBox2.Name = "ExtraGridLineComboBox2"
        Me.ExtraGridLineComboBox3.Name = "ExtraGridLineComboBox3"
        Me.ExtraGridLineComboBox4.Name = "ExtraGridLineComboBox4"
        Me.CheckBoxNc21.Name = "CheckBoxNc21"
        Me.CheckBoxNc20.Name = "CheckBoxNc20"
        Me.Panel07.Name = "Panel07"
        Me.CheckBox08.Name = "CheckBox08"
        Me.Panel062.Name = "Panel062"
        Me.CheckBox07.Name = "CheckBox07"
        Me.Panel04.Name = "Panel04"
        Me.ButtonSlot03.Name = "ButtonSlot03"
        Me.ButtonSlot02.Name = "ButtonSlot02"
        Me.CheckBox06.Name = "CheckBox06"
        Me.Panel01.Name = "Panel01"
        Me.CheckBox05.Name = "CheckBox05"
        Me.Panel082.Name = "Panel082"
        Me.CheckBox10.Name = "CheckBox10"
        Me.Panel09.Name = "Panel09"
        Me.CheckBox09.Name = "CheckBox09"
        Me.Panel022.Name = "Panel022"
        Me.ButtonNc13.Name = "ButtonNc13"
        Me.Button15.Name = "Button15"
        Me.Button17.Name = "Button17"
        Me.ButtonNc14.Name = "ButtonNc14"
        Me.CancelNcButton.Name = "CancelNcButton"
        Me.OkButton.Name = "OkButton"
        Me.CheckBox02.Name = "CheckBox02"
        Me.NcPanel15.Name = "NcPanel15"
        Me.CheckBox01.Name = "CheckBox01"
        Me.NcPanel13.Name = "NcPanel13"
        Me.CheckBox04.Name = "CheckBox04"
        Me.NcPanel14.Name = "NcPanel14"
        Me.CheckBox03.Name = "CheckBox03"
        Me.NcPanel12.Name = "NcPanel12"
        Me.CheckBox12.Name = "CheckBox12"
        Me.Panel10.Name = "Panel10"
        Me.CheckBox11.Name = "CheckBox11"
        Me.Panel08.Name = "Panel08"
        Me.ButtonNc11.Name = "ButtonNc11"
        Me.ButtonNc12.Name = "ButtonNc12"
        Me.NcButton02.Name = "NcButton02"
        Me.Button18.Name = "Button18"
        Me.ButtonNc10.Name = "ButtonNc10"
        Me.NcButton03.Name = "NcButton03"
        Me.ButtonSlot01.Name = "ButtonSlot01"
        Me.ButtonSlot04.Name = "ButtonSlot04"
        Me.TextBox5.Name = "TextBox5"
        Me.TextBox4.Name = "TextBox4"
        Me.ButtonSlot06.Name = "ButtonSlot06"
        Me.ButtonSlot05.Name = "ButtonSlot05"
        Me.ButtonSlot08.Name = "ButtonSlot08"
        Me.ButtonSlot07.Name = "ButtonSlot07"
        Me.ButtonSlot13.Name = "ButtonSlot13"
        Me.ButtonSlot12.Name = "ButtonSlot12"
        Me.ButtonSlot15.Name = "ButtonSlot15"
        Me.ButtonSlot14.Name = "ButtonSlot14"
        Me.PlotAreaFrameCheck.Name = "PlotAreaFrameCheck"
        Me.PlotAreaFramePanel.Name = "PlotAreaFramePanel"
        Me.PlotAreaFillCheck.Name = "PlotAreaFillCheck"
        Me.PlotAreaFillPanel.Name = "PlotAreaFillPanel"
        Me.DataWindowFillCheck.Name = "DataWindowFillCheck"
        Me.DataWindowFillPanel.Name = "DataWindowFillPanel"
        Me.PlotAreaFrameBut.Name = "PlotAreaFrameBut"
        Me.SpinBoxNC03.Name = "SpinBoxNC03"
        Me.SpinBoxNC01.Name = "SpinBoxNC01"
        Me.CountSpinBox.Name = "CountSpinBox"
        Me.NcSpinBox01.Name = "NcSpinBox01"
        Me.NcSpinBox02.Name = "NcSpinBox02"
        Me.NcSpinBox04.Name = "NcSpinBox04"
        Me.NcSpinBox03.Name = "NcSpinBox03"
        Me.ExitButton.Name = "ExitButton"
        Me.BrowseButton.Name = "BrowseButton"
        Me.ColorCheckBox.Name = "ColorCheckBox"
        Me.ResultPanel.Name = "ResultPanel"
        Me.GridCheckBox.Name = "GridCheckBox"
        Me.MainPanel.Name = "MainPanel"
        Me.ShowCheckBox.Name = "ShowCheckBox"
        Me.EnableCheckBox.Name = "EnableCheckBox"
        Me.FooterPanel.Name = "FooterPanel"
        Me.StepSpinBox.Name = "StepSpinBox"
        Me.MaxValueSpinBox.Name = "MaxValueSpinBox"
        Me.PanelThree.Name = "PanelThree"
        Me.Panel102.Name = "Panel102"
        Me.PanelEleven.Name = "PanelEleven"
        Me.Button09.Name = "Button09"
        Me.ButtonControl1.Name = "ButtonControl1"
        Me.PanelControl7.Name = "PanelControl7"
        Me.CheckBoxControl7.Name = "CheckBoxControl7"
        Me.PanelControl8.Name = "PanelControl8"
        Me.CheckBoxNc5.Name = "CheckBoxNc5"
        Me.CheckBoxNC01.Name = "CheckBoxNC01"
        Me.Panel42.Name = "Panel42"
        Me.ShowLabelsCheckBox2.Name = "ShowLabelsCheckBox2"
        Me.ChartPanel2.Name = "ChartPanel2"
        Me.CheckBoxControl4.Name = "CheckBoxControl4"
        Me.PanelControl5.Name = "PanelControl5"
        Me.CheckBoxControl6.Name = "CheckBoxControl6"
        Me.CheckBoxControl2.Name = "CheckBoxControl2"
        Me.CheckBoxControl3.Name = "CheckBoxControl3"
        Me.ComboBoxNc3.Name = "ComboBoxNc3"
        Me.ComboBoxControl8.Name = "ComboBoxControl8"
        Me.ButtonNc3.Name = "ButtonNc3"
        Me.Button4.Name = "Button4"
        Me.ButtonA.Name = "ButtonA"
        Me.Button6.Name = "Button6"
        Me.Button5.Name = "Button5"
        Me.Button8.Name = "Button8"
        Me.ButtonFour.Name = "ButtonFour"
        Me.Button7.Name = "Button7"
        Me.ButtonThree.Name = "ButtonThree"
        Me.ButtonTwo.Name = "ButtonTwo"
        Me.ButtonSix.Name = "ButtonSix"
        Me.ButtonOne.Name = "ButtonOne"
        Me.ButtonFive.Name = "ButtonFive"
        Me.DepthSpinBox.Name = "DepthSpinBox"
        Me.FontSizeSpinBox.Name = "FontSizeSpinBox"
        Me.ExtraLegendButton.Name = "ExtraLegendButton"
        Me.DepthSpinBox2.Name = "DepthSpinBox2"
        Me.ModeComboBox.Name = "ModeComboBox"
        Me.ComboBoxControl3.Name = "ComboBoxControl3"
        Me.ComboBoxControl2.Name = "ComboBoxControl2"
        Me.ComboBoxControl4.Name = "ComboBoxControl4"
        Me.ComboBoxControl5.Name = "ComboBoxControl5"
        Me.ComboBoxControl6.Name = "ComboBoxControl6"
        Me.ComboBoxControl7.Name = "ComboBoxControl7"
        Me.ComboBoxControl1.Name = "ComboBoxControl1"
        Me.ComboBox1.Name = "ComboBox1"
        Me.ComboBox2.Name = "ComboBox2"
        Me.ComboBoxTwo.Name = "ComboBoxTwo"
        Me.ComboBoxOne.Name = "ComboBoxOne"
        Me.ActiveOnlyComboBox.Name = "ActiveOnlyComboBox"
        Me.PanelNine.Name = "PanelNine"
        Me.SpinBox4.Name = "SpinBox4"
        Me.SpinBoxB.Name = "SpinBoxB"
        Me.SpinBoxControl10.Name = "SpinBoxControl10"
        Me.SpinBoxControl9.Name = "SpinBoxControl9"
        Me.SpinBoxThree.Name = "SpinBoxThree"
        Me.SpinBoxFour.Name = "SpinBoxFour"
        Me.SpinBoxTwo.Name = "SpinBoxTwo"
        Me.SpinBoxOne.Name = "SpinBoxOne"
        Me.TextBox6.Name = "TextBox6"
        Me.TextBoxOne.Name = "TextBoxOne"
        Me.TextBoxTwo.Name = "TextBoxTwo"
        Me.CheckBox1.Name = "CheckBox1"
        Me.Panel9.Name = "Panel9"
        Me.Panel7.Name = "Panel7"
        Me.CheckBoxControl1.Name = "CheckBoxControl1"
        Me.PanelControl4.Name = "PanelControl4"
        Me.CheckBoxFour.Name = "CheckBoxFour"
        Me.PanelSeven.Name = "PanelSeven"
        Me.CheckBoxThree.Name = "CheckBoxThree"
        Me.PanelSix.Name = "PanelSix"
        Me.CheckBoxTwo.Name = "CheckBoxTwo"
        Me.PanelFive.Name = "PanelFive"
        Me.CheckBoxOne.Name = "CheckBoxOne"
        Me.PanelFour.Name = "PanelFour"
        Me.CheckBoxSix.Name = "CheckBoxSix"
        Me.PanelThirteen.Name = "PanelThirteen"
        Me.CheckBoxFive.Name = "CheckBoxFive"
        Me.PanelTwelve.Name = "PanelTwelve"
        Me.CheckBoxControl5.Name = "CheckBoxControl5"
        Me.PanelControl6.Name = "PanelControl6"
        Me.SpinBoxControl8.Name = "SpinBoxControl8"
        Me.SpinBoxControl7.Name = "SpinBoxControl7"
        Me.SpinBoxControl6.Name = "SpinBoxControl6"
        Me.SpinBoxControl5.Name = "SpinBoxControl5"
        Me.SpinBoxControl4.Name = "SpinBoxControl4"
        Me.SpinBoxControl11.Name = "SpinBoxControl11"
        Me.LeafSpacingSpinBox.Name = "LeafSpacingSpinBox"
        Me.SpinBoxControl1.Name = "SpinBoxControl1"
        Me.SpinBoxControl2.Name = "SpinBoxControl2"
        Me.SpinBoxControl3.Name = "SpinBoxControl3"
        Me.SpinBoxFive.Name = "SpinBoxFive"
        Me.SpinBoxSix.Name = "SpinBoxSix"
        Me.MinValueSpinBox.Name = "MinValueSpinBox"
        Me.ScaleSpinBox.Name = "ScaleSpinBox"
        Me.TextBoxD.Name = "TextBoxD"
        Me.TextBoxB.Name = "TextBoxB"
        Me.TextBoxC.Name = "TextBoxC"
        Me.TextBoxA.Name = "TextBoxA"
        Me.CheckBoxNc13.Name = "CheckBoxNc13"
        Me.Panel02.Name = "Panel02"
        Me.CheckBoxNc15.Name = "CheckBoxNc15"
        Me.NcPanel16.Name = "NcPanel16"
        Me.CheckBoxNc14.Name = "CheckBoxNc14"
        Me.Panel20.Name = "Panel20"
        Me.CheckBoxNc12.Name = "CheckBoxNc12"
        Me.Panel18.Name = "Panel18"
        Me.CheckBoxNc10.Name = "CheckBoxNc10"
        Me.ShowLabelsCheckBox.Name = "ShowLabelsCheckBox"
        Me.ChartPanel.Name = "ChartPanel"
        Me.CheckBoxNc11.Name = "CheckBoxNc11"
        Me.CheckBoxNc16.Name = "CheckBoxNc16"
        Me.Panel22.Name = "Panel22"
        Me.CollapseButton.Name = "CollapseButton"
        Me.OptionsPanel.Name = "OptionsPanel"
        Me.PreviewPanel.Name = "PreviewPanel"
        Me.MainSplitContainer.Name = "MainSplitContainer"
        Me.MainSplitContainer.Size = New System.Drawing.Size(1200, 900)
        Me.RENLEVOPictMain.Name = "RENLEVOPictMain"
        Me.btnMax.Name = "btnMax"
        Me.GoodPanel.Name = "GoodPanel"
        Me.buttonPanel.Name = "buttonPanel"
        Me.MaxRestorePanel.Name = "MaxRestorePanel"
        Me.MaxRestorePanel.Size = New System.Drawing.Size(1200, 900)
        Me.SaveButton2.Name = "SaveButton2"
        Me.tbLegend.Name = "tbLegend"
        Me.picLegend.Name = "picLegend"
        Me.TreePanel.Name = "TreePanel"
        Me.RunButton.Name = "RunButton"
        Me.HelpMenuItem.Name = "HelpMenuItem"
        Me.ButtonOrange01.Name = "ButtonOrange01"
        Me.ActionButton.Name = "ActionButton"
        Me.AutoCheckBox.Name = "AutoCheckBox"
        Me.TopHeadingLine.Name = "TopHeadingLine"
        Me.ContentSplitter.Name = "ContentSplitter"
        Me.ContentSplitter.Size = New System.Drawing.Size(1200, 900)
        Me.OuterShapeContainer.Name = "OuterShapeContainer"
        Me.InnerShapeContainer.Name = "InnerShapeContainer"
        Me.ShapeGroupBack.Name = "ShapeGroupBack"
        Me.ButtonOrange03.Name = "ButtonOrange03"
        Me.chkShowClusterFill.Name = "chkShowClusterFill"
        Me.PanelNode.Name = "PanelNode"
        Me.chkShowClusterLine.Name = "chkShowClusterLine"
        Me.PanelClusterLine.Name = "PanelClusterLine"
        Me.chkShowNonClusterLine.Name = "chkShowNonClusterLine"
        Me.PanelNonClusterLine.Name = "PanelNonClusterLine"
        Me.chkShowNonClusterFill.Name = "chkShowNonClusterFill"
        Me.PanelNonClusterFill.Name = "PanelNonClusterFill"
        Me.chkBackgroundFrame.Name = "chkBackgroundFrame"
        Me.PanelBackgroundFrame.Name = "PanelBackgroundFrame"
        Me.chkBackgroundFill.Name = "chkBackgroundFill"
        Me.PanelBackgroundFill.Name = "PanelBackgroundFill"
        Me.chkInteriorFill.Name = "chkInteriorFill"
        Me.PanelInteriorFill.Name = "PanelInteriorFill"
        Me.chkAllTextLabel.Name = "chkAllTextLabel"
        Me.PanelAllTextLabel.Name = "PanelAllTextLabel"
        Me.chkXTextLabel.Name = "chkXTextLabel"
        Me.PanelXTextLabel.Name = "PanelXTextLabel"
        Me.chkYTextLabel.Name = "chkYTextLabel"
        Me.PanelYTextLabel.Name = "PanelYTextLabel"
        Me.chkZTextLabel.Name = "chkZTextLabel"
        Me.PanelZTextLabel.Name = "PanelZTextLabel"
        Me.chkXLines.Name = "chkXLines"
        Me.PanelXLines.Name = "PanelXLines"
        Me.chkYLines.Name = "chkYLines"
        Me.PanelYLines.Name = "PanelYLines"
        Me.chkZLines.Name = "chkZLines"
        Me.PanelZLines.Name = "PanelZLines"
        Me.chkWLines.Name = "chkWLines"
        Me.PanelWLines.Name = "PanelWLines"
        Me.chkXRef.Name = "chkXRef"
        Me.PanelXRef.Name = "PanelXRef"
        Me.chkYRef.Name = "chkYRef"
        Me.PanelYRef.Name = "PanelYRef"
        Me.chkZRef.Name = "chkZRef"
        Me.PanelZRef.Name = "PanelZRef"
        Me.chkWRef.Name = "chkWRef"
        Me.PanelWRef.Name = "PanelWRef"
        Me.chkXMajor.Name = "chkXMajor"
        Me.PanelXMajor.Name = "PanelXMajor"
        Me.chkYMajor.Name = "chkYMajor"
        Me.PanelYMajor.Name = "PanelYMajor"
        Me.chkZMajor.Name = "chkZMajor"
        Me.PanelZMajor.Name = "PanelZMajor"
        Me.chkWMajor.Name = "chkWMajor"
        Me.PanelWMajor.Name = "PanelWMajor"
        Me.chkXMinor.Name = "chkXMinor"
        Me.PanelXMinor.Name = "PanelXMinor"
        Me.chkYMinor.Name = "chkYMinor"
        Me.PanelYMinor.Name = "PanelYMinor"
        Me.chkWGridMajor.Name = "chkWGridMajor"
        Me.PanelWGridMajor.Name = "PanelWGridMajor"
        Me.chkZGridMinor.Name = "chkZGridMinor"
        Me.PanelZGridMinor.Name = "PanelZGridMinor"
        Me.chkXGridMajor.Name = "chkXGridMajor"
        Me.PanelXGridMajor.Name = "PanelXGridMajor"
        Me.chkXGridMinor.Name = "chkXGridMinor"
        Me.PanelXGridMinor.Name = "PanelXGridMinor"
        Me.chkGridLines1_1.Name = "chkGridLines1_1"
        Me.PanelGridLines1_1.Name = "PanelGridLines1_1"
        Me.chkGridLines2_1.Name = "chkGridLines2_1"
        Me.PanelGridLines2_1.Name = "PanelGridLines2_1"
        Me.chkGridLines1_2.Name = "chkGridLines1_2"
        Me.PanelGridLines1_2.Name = "PanelGridLines1_2"
        Me.chkGridLines2_2.Name = "chkGridLines2_2"
        Me.PanelGridLines2_2.Name = "PanelGridLines2_2"
        Me.chkShowLegend.Name = "chkShowLegend"
        Me.chkLegendTextLabel.Name = "chkLegendTextLabel"
        Me.PanelLegendTextLabel.Name = "PanelLegendTextLabel"
        Me.chkLegendTextLabel2.Name = "chkLegendTextLabel2"
        Me.PanelLegendTextLabel2.Name = "PanelLegendTextLabel2"
        Me.chkShowLegendFrame.Name = "chkShowLegendFrame"
        Me.PanelShowLegendFrame.Name = "PanelShowLegendFrame"
        Me.chkShowLegendFill.Name = "chkShowLegendFill"
        Me.PanelLegendFill.Name = "PanelLegendFill"
        Me.chkGroupNewColumn.Name = "chkGroupNewColumn"
        Me.cboGroups.Name = "cboGroups"
        Me.chkVNewColumn.Name = "chkVNewColumn"
        Me.cboVariables.Name = "cboVariables"
        Me.chkSNewColumn.Name = "chkSNewColumn"
        Me.cboColCat.Name = "cboColCat"
        Me.chkGroupVertSpace.Name = "chkGroupVertSpace"
        Me.PanelGroupVertSpace.Name = "PanelGroupVertSpace"
        Me.chkVertSpace.Name = "chkVertSpace"
        Me.PanelVertSpace.Name = "PanelVertSpace"
        Me.chkSVertSpace.Name = "chkSVertSpace"
        Me.PanelSVertSpace.Name = "PanelSVertSpace"
        Me.chkGroupCustomTitle.Name = "chkGroupCustomTitle"
        Me.PanelGroupCustomTitle.Name = "PanelGroupCustomTitle"
        Me.chkVCustomTitle.Name = "chkVCustomTitle"
        Me.PanelVCustomTitle.Name = "PanelVCustomTitle"
        Me.chkSCustomTitle.Name = "chkSCustomTitle"
        Me.PanelSCustomTitle.Name = "PanelSCustomTitle"
        Me.chkShowGroups.Name = "chkShowGroups"
        Me.panelshowgroups.Name = "panelshowgroups"
        Me.PanelGroups2.Name = "PanelGroups2"
        Me.chkGrouptGroupCustomFont.Name = "chkGrouptGroupCustomFont"
        Me.PanelGroupCustomFont.Name = "PanelGroupCustomFont"
        Me.chkGroupCustomLabel.Name = "chkGroupCustomLabel"
        Me.PanelGroupCustomLabel.Name = "PanelGroupCustomLabel"
        Me.chkGroupCustomFil.Name = "chkGroupCustomFil"
        Me.PanelGroupCustomFillLen.Name = "PanelGroupCustomFillLen"
        Me.chkGroupCustomSize.Name = "chkGroupCustomSize"
        Me.PanelGroupCustomSize.Name = "PanelGroupCustomSize"
        Me.chkVCustomFont.Name = "chkVCustomFont"
        Me.PanelVCustomFont.Name = "PanelVCustomFont"
        Me.chkVCustomLayout.Name = "chkVCustomLayout"
        Me.PanelVCustomFillLen.Name = "PanelVCustomFillLen"
        Me.chkVCustomSize.Name = "chkVCustomSize"
        Me.PanelVCustomSize.Name = "PanelVCustomSize"
        Me.chkVCustomLength.Name = "chkVCustomLength"
        Me.PanelVCustomLength.Name = "PanelVCustomLength"
        Me.chkSCustomFont.Name = "chkSCustomFont"
        Me.PanelSCustomFont.Name = "PanelSCustomFont"
        Me.chkSCustomLayout.Name = "chkSCustomLayout"
        Me.PanelSCustomFillLayout.Name = "PanelSCustomFillLayout"
        Me.chkSCustomSize.Name = "chkSCustomSize"
        Me.PanelSCustomSize.Name = "PanelSCustomSize"
        Me.chk1stTitleTextLabel.Name = "chk1stTitleTextLabel"
        Me.Panel1stTitleTextLabel.Name = "Panel1stTitleTextLabel"
        Me.chk2ndTitleTextLabel.Name = "chk2ndTitleTextLabel"
        Me.Panel2ndTitleTextLabel.Name = "Panel2ndTitleTextLabel"
        Me.chk1stTitleTextLabel3.Name = "chk1stTitleTextLabel3"
        Me.Panel1stTitleTextLabel3.Name = "Panel1stTitleTextLabel3"
        Me.chk2ndTitleTextLabel3.Name = "chk2ndTitleTextLabel3"
        Me.Panel2ndTitleTextLabel3.Name = "Panel2ndTitleTextLabel3"
        Me.chk1stTitleTextLabel1.Name = "chk1stTitleTextLabel1"
        Me.Panel1stTitleTextLabel1.Name = "Panel1stTitleTextLabel1"
        Me.chk2ndTitleTextLabel1.Name = "chk2ndTitleTextLabel1"
        Me.Panel2ndTitleTextLabel1.Name = "Panel2ndTitleTextLabel1"
        Me.chk1stTitleTextLabel4.Name = "chk1stTitleTextLabel4"
        Me.Panel1stTitleTextLabel4.Name = "Panel1stTitleTextLabel4"
        Me.chk2ndTitleTextLabel4.Name = "chk2ndTitleTextLabel4"
        Me.Panel2ndTitleTextLabel4.Name = "Panel2ndTitleTextLabel4"
        Me.ListSlot01.Name = "ListSlot01"
        Me.ListSlot02.Name = "ListSlot02"
        Me.LevelButton.Name = "LevelButton"
        Me.BackgroundFrameButton.Name = "BackgroundFrameButton"
        Me.RadioButtonM.Name = "RadioButtonM"
        Me.RadioButtonL.Name = "RadioButtonL"
        Me.RadioButtonK.Name = "RadioButtonK"
        Me.RadioButtonD.Name = "RadioButtonD"
        Me.RadioButtonA.Name = "RadioButtonA"
        Me.RadioButtonU.Name = "RadioButtonU"
        Me.RadioButtonT.Name = "RadioButtonT"
        Me.RadioButtonG.Name = "RadioButtonG"
        Me.RadioButtonC.Name = "RadioButtonC"
        Me.RadioButtonS.Name = "RadioButtonS"
        Me.RadioButtonR.Name = "RadioButtonR"
        Me.RadioButtonQ.Name = "RadioButtonQ"
        Me.RadioButtonF.Name = "RadioButtonF"
        Me.RadioButtonB.Name = "RadioButtonB"
        Me.RadioButtonP.Name = "RadioButtonP"
        Me.RadioButtonO.Name = "RadioButtonO"
        Me.RadioButtonN.Name = "RadioButtonN"
        Me.RadioButtonE.Name = "RadioButtonE"
        Me.RadioButtonJ.Name = "RadioButtonJ"
        Me.RadioButtonI.Name = "RadioButtonI"
        Me.RadioButtonH.Name = "RadioButtonH"
        Me.RadioButtonFour.Name = "RadioButtonFour"
        Me.RadioButtonThree.Name = "RadioButtonThree"
        Me.RadioButtonTwo.Name = "RadioButtonTwo"
        Me.RadioButtonOne.Name = "RadioButtonOne"
        Me.PanelG.Name = "PanelG"
        Me.HeadingUnderline3.Name = "HeadingUnderline3"
        Me.TabPageB.Name = "TabPageB"
        Me.PanelSlot03.Name = "PanelSlot03"
        Me.CancelButton.Name = "CancelButton"
        Me.HeadingLabelLine.Name = "HeadingLabelLine"
        Me.MaxOS.Name = "MaxOS"
        Me.MinOS.Name = "MinOS"
        Me.AxisCrossCombo3.Name = "AxisCrossCombo3"
        Me.AxisCrossCombo2.Name = "AxisCrossCombo2"
        Me.AxisCrossCombo0.Name = "AxisCrossCombo0"
        Me.AxisCrossCombo1.Name = "AxisCrossCombo1"
        Me.Line1T1.Name = "Line1T1"
        Me.Line1T2.Name = "Line1T2"
        Me.Line2T1.Name = "Line2T1"
        Me.Line2T2.Name = "Line2T2"
        '
        'tabControlNC1
        '
        Me.tabControlNC1.Controls.Add(Me.tabPage4)
        Me.tabControlNC1.Controls.Add(Me.tabPage8)
        Me.tabControlNC1.Controls.Add(Me.tabPage7)
        Me.tabControlNC1.Controls.Add(Me.FirstTab)
        Me.tabControlNC1.Controls.Add(Me.SecondTab)
        Me.tabControlNC1.Controls.Add(Me.ThirdTab)
        Me.tabControlNC1.Controls.Add(Me.FourthTab)
        Me.tabControlNC1.Controls.Add(Me.FifthTab)
        Me.tabControlNC1.Controls.Add(Me.SixthTab)
        Me.tabControlNC1.Controls.Add(Me.SeventhTab)
        Me.tabControlNC1.Controls.Add(Me.EighthTab)
        Me.tabControlNC1.Controls.Add(Me.NinthTab)
        Me.tabControlNC1.Controls.Add(Me.TabPage16)
        Me.tabControlNC1.Controls.Add(Me.TabPage17)
        Me.tabControlNC1.Controls.Add(Me.TabPage18)
        Me.tabControlNC1.Controls.Add(Me.TabPage1)
        Me.tabControlNC1.Controls.Add(Me.TabPage2)
        Me.tabControlNC1.Controls.Add(Me.TabPageFirst)
        Me.tabControlNC1.Controls.Add(Me.TabPageSecond)
        Me.tabControlNC1.Controls.Add(Me.TabPageB)
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.Add(Me.ToolStripMenuItem1)
        Me.MenuStrip1.Items.Add(Me.Menu_Help)
        Me.MenuStrip1.Items.Add(Me.mnuFile_15)
        '
        'shapeContainer2
        '
        Me.shapeContainer2.Shapes.Add(Me.rectangleShape1)
        Me.shapeContainer2.Shapes.Add(Me.lineShape3)
        Me.shapeContainer2.Shapes.Add(Me.lineShape2)
        Me.shapeContainer2.Shapes.Add(Me.lineShape1)
        Me.shapeContainer2.Shapes.Add(Me.lineShape4)
        Me.shapeContainer2.Shapes.Add(Me.lineShape7)
        Me.shapeContainer2.Shapes.Add(Me.lineShape6)
        Me.shapeContainer2.Shapes.Add(Me.lineShape5)
        Me.shapeContainer2.Shapes.Add(Me.lineShape8)
        Me.shapeContainer2.Shapes.Add(Me.lineShape9)
        Me.shapeContainer2.Shapes.Add(Me.lineShape10)
        Me.shapeContainer2.Shapes.Add(Me.lineShape11)
        Me.shapeContainer2.Shapes.Add(Me.lineShape12)
        Me.shapeContainer2.Shapes.Add(Me.lineShape13)
        Me.shapeContainer2.Shapes.Add(Me.lineShape14)
        Me.shapeContainer2.Shapes.Add(Me.lineShape22)
        Me.shapeContainer2.Shapes.Add(Me.lineShape23)
        Me.shapeContainer2.Shapes.Add(Me.lineShape24)
        Me.shapeContainer2.Shapes.Add(Me.lineShape25)
        Me.shapeContainer2.Shapes.Add(Me.LineShape26)
        Me.shapeContainer2.Shapes.Add(Me.LineShape27)
        Me.shapeContainer2.Shapes.Add(Me.LineShape28)
        Me.shapeContainer2.Shapes.Add(Me.LineShape15)
        Me.shapeContainer2.Shapes.Add(Me.LineShape16)
        Me.shapeContainer2.Shapes.Add(Me.LineShape17)
        Me.shapeContainer2.Shapes.Add(Me.LineShape18)
        Me.shapeContainer2.Shapes.Add(Me.LineShape19)
        Me.shapeContainer2.Shapes.Add(Me.LineShape20)
        Me.shapeContainer2.Shapes.Add(Me.LineShape21)
        Me.shapeContainer2.Shapes.Add(Me.RectangleBorder)
        '
        'MainTabs
        '
        Me.MainTabs.Controls.Add(Me.tabPage_13)
        Me.MainTabs.Controls.Add(Me.tabPage_14)
        Me.MainTabs.Controls.Add(Me.tabPage_15)
        Me.MainTabs.Controls.Add(Me.tabPage_16)
        Me.MainTabs.Controls.Add(Me.TabPage_1)
        Me.MainTabs.Controls.Add(Me.TabPage_2)
        Me.MainTabs.Controls.Add(Me.TabPage_4)
        Me.MainTabs.Controls.Add(Me.TabPage_6)
        Me.MainTabs.Controls.Add(Me.TabPage_7)
        Me.MainTabs.Controls.Add(Me.TabPage_8)
        Me.MainTabs.Controls.Add(Me.TabPage_9)
        Me.MainTabs.Controls.Add(Me.TabPage_10)
        Me.MainTabs.Controls.Add(Me.TabPage_11)
        Me.MainTabs.Controls.Add(Me.TabPage_5)
        Me.MainTabs.Controls.Add(Me.TabPage_3)
        Me.MainTabs.Controls.Add(Me.TabPage_12)
        Me.MainTabs.Controls.Add(Me.TabPage_17)
        Me.MainTabs.Controls.Add(Me.TabPage_18)
        Me.tabPage_13.Controls.Add(Me.tabPanel_13)
        Me.tabPage_14.Controls.Add(Me.tabPanel_14)
        Me.tabPage_15.Controls.Add(Me.tabPanel_15)
        Me.tabPage_16.Controls.Add(Me.tabPanel_16)
        Me.TabPage_1.Controls.Add(Me.TitleLabelPanel)
        Me.TabPage_2.Controls.Add(Me.SubtitlePanel)
        Me.TabPage_4.Controls.Add(Me.NotesPanel)
        Me.TabPage_6.Controls.Add(Me.StatusPanel)
        Me.TabPage_7.Controls.Add(Me.FooterLabelPanel)
        Me.TabPage_8.Controls.Add(Me.DetailPanel)
        Me.TabPage_9.Controls.Add(Me.SummaryPanel)
        Me.TabPage_10.Controls.Add(Me.ListPanel)
        Me.TabPage_11.Controls.Add(Me.ToolbarPanel)
        Me.TabPage_5.Controls.Add(Me.TabPanel_1)
        Me.TabPage_3.Controls.Add(Me.TabPanel_2)
        Me.TabPage_12.Controls.Add(Me.TabPanel_4)
        Me.TabPage_17.Controls.Add(Me.TabPanel_6)
        Me.TabPage_18.Controls.Add(Me.TabPanel_7)
        Me.tabPage_13.Controls.Add(Me.TabPanel_8)
        Me.tabPage_14.Controls.Add(Me.TabPanel_9)
        Me.tabPage_15.Controls.Add(Me.TabPanel_10)
        Me.tabPage_16.Controls.Add(Me.TabPanel_11)
        Me.TabPage_1.Controls.Add(Me.TabPanel_5)
        Me.TabPage_2.Controls.Add(Me.TabPanel_3)
        Me.TabPage_4.Controls.Add(Me.TabPanel_12)
        Me.TabPage_6.Controls.Add(Me.TabPanel_17)
        Me.TabPage_7.Controls.Add(Me.TabPanel_18)
        '
        'ContentPanel
        '
        Me.ContentPanel.Controls.Add(Me.tabButton_15)
        Me.ContentPanel.Controls.Add(Me.tabButton_14)
        Me.ContentPanel.Controls.Add(Me.tabButton_13)
        Me.ContentPanel.Controls.Add(Me.tabButton_16)
        Me.ContentPanel.Controls.Add(Me.TabButton_7)
        Me.ContentPanel.Controls.Add(Me.TabButton_10)
        Me.ContentPanel.Controls.Add(Me.TabButton_5)
        Me.ContentPanel.Controls.Add(Me.TabButton_4)
        Me.ContentPanel.Controls.Add(Me.TabButton_6)
        Me.ContentPanel.Controls.Add(Me.TabButton_8)
        Me.ContentPanel.Controls.Add(Me.TabButton_9)
        Me.ContentPanel.Controls.Add(Me.TabButton_3)
        Me.ContentPanel.Controls.Add(Me.TabButton_1)
        Me.ContentPanel.Controls.Add(Me.TabButton_2)
        Me.ContentPanel.Controls.Add(Me.TabButton_11)
        Me.ContentPanel.Controls.Add(Me.TabButton_12)
        Me.ContentPanel.Controls.Add(Me.TabButton_17)
        Me.ContentPanel.Controls.Add(Me.TabButton_18)
        '
        'DendroFrm
        '
        Me.ClientSize = New System.Drawing.Size(1000, 700)
        Me.Controls.Add(Me.panelNC44)
        Me.Controls.Add(Me.panelNC42)
        Me.Controls.Add(Me.panelNC47)
        Me.Controls.Add(Me.panelNC46)
        Me.Controls.Add(Me.panelNC51)
        Me.Controls.Add(Me.panelNC49)
        Me.Controls.Add(Me.panelNC53)
        Me.Controls.Add(Me.panelNC61)
        Me.Controls.Add(Me.panelNC62)
        Me.Controls.Add(Me.panelNC65)
        Me.Controls.Add(Me.panelNC64)
        Me.Controls.Add(Me.panelNC63)
        Me.Controls.Add(Me.panelNC2)
        Me.Controls.Add(Me.headingUnderline5)
        Me.Controls.Add(Me.panelNC3)
        Me.Controls.Add(Me.headingUnderline15)
        Me.Controls.Add(Me.panelNC23)
        Me.Controls.Add(Me.headingUnderline19)
        Me.Controls.Add(Me.panelNC48)
        Me.Controls.Add(Me.headingUnderline22)
        Me.Controls.Add(Me.panelNC69)
        Me.Controls.Add(Me.headingUnderline26)
        Me.Controls.Add(Me.panelNC74)
        Me.Controls.Add(Me.headingUnderline29)
        Me.Controls.Add(Me.panelNC5)
        Me.Controls.Add(Me.headingUnderline36)
        Me.Controls.Add(Me.panelNC77)
        Me.Controls.Add(Me.headingUnderline37)
        Me.Controls.Add(Me.labelNC10)
        Me.Controls.Add(Me.panelNC106)
        Me.Controls.Add(Me.headingUnderline46)
        Me.Controls.Add(Me.labelNC11)
        Me.Controls.Add(Me.labelNC16)
        Me.Controls.Add(Me.headingUnderline42)
        Me.Controls.Add(Me.spin_IntTransparency)
        Me.Controls.Add(Me.spin_BGTransparency)
        Me.Controls.Add(Me.label20)
        Me.Controls.Add(Me.headingUnderline44)
        Me.Controls.Add(Me.label162)
        Me.Controls.Add(Me.label163)
        Me.Controls.Add(Me.headingUnderline43)
        Me.Controls.Add(Me.check_LegendFrame)
        Me.Controls.Add(Me.panelNC107)
        Me.Controls.Add(Me.btn_LegendFrame)
        Me.Controls.Add(Me.spin_LegendTransparency)
        Me.Controls.Add(Me.label157)
        Me.Controls.Add(Me.btn_LegendFill)
        Me.Controls.Add(Me.check_LegendFill)
        Me.Controls.Add(Me.panelNC109)
        Me.Controls.Add(Me.spin_LegendShiftH)
        Me.Controls.Add(Me.spin_LegendShiftV)
        Me.Controls.Add(Me.spin_DataWidth)
        Me.Controls.Add(Me.spin_DataHeight)
        Me.Controls.Add(Me.spin_LegendMarginLeft)
        Me.Controls.Add(Me.label167)
        Me.Controls.Add(Me.spin_NumRows)
        Me.Controls.Add(Me.shapeContainer2)
        Me.Controls.Add(Me.shapeContainer1)
        Me.Controls.Add(Me.shapeContainer4)
        Me.Controls.Add(Me.shapeContainer5)
        Me.Controls.Add(Me.label169)
        Me.Controls.Add(Me.panel8)
        Me.Controls.Add(Me.headingUnderline51)
        Me.Controls.Add(Me.tabControlNC1)
        Me.Controls.Add(Me.panelNC1)
        Me.Controls.Add(Me.panelNC111)
        Me.Controls.Add(Me.radio_5)
        Me.Controls.Add(Me.radio_14)
        Me.Controls.Add(Me.radio_9)
        Me.Controls.Add(Me.radio4)
        Me.Controls.Add(Me.radio_18)
        Me.Controls.Add(Me.radio_13)
        Me.Controls.Add(Me.radio_8)
        Me.Controls.Add(Me.radio_21)
        Me.Controls.Add(Me.radio_20)
        Me.Controls.Add(Me.radio_19)
        Me.Controls.Add(Me.radio_3)
        Me.Controls.Add(Me.radio_2)
        Me.Controls.Add(Me.radio_1)
        Me.Controls.Add(Me.radio_17)
        Me.Controls.Add(Me.radio_16)
        Me.Controls.Add(Me.radio_15)
        Me.Controls.Add(Me.radio_12)
        Me.Controls.Add(Me.radio_11)
        Me.Controls.Add(Me.radio_10)
        Me.Controls.Add(Me.radio_7)
        Me.Controls.Add(Me.radio_6)
        Me.Controls.Add(Me.panelNC115)
        Me.Controls.Add(Me.spin_GLabelSymbolSizeI)
        Me.Controls.Add(Me.btn_GLabelFontI)
        Me.Controls.Add(Me.panelNC120)
        Me.Controls.Add(Me.panelNC127)
        Me.Controls.Add(Me.headingUnderline25)
        Me.Controls.Add(Me.panelNC128)
        Me.Controls.Add(Me.textBox_RefLineY2)
        Me.Controls.Add(Me.labelNC38)
        Me.Controls.Add(Me.textBox_RefLineX2)
        Me.Controls.Add(Me.labelNC43)
        Me.Controls.Add(Me.textBox_RefLineY1)
        Me.Controls.Add(Me.labelNC44)
        Me.Controls.Add(Me.textBox_RefLineX1)
        Me.Controls.Add(Me.btn_RefLine)
        Me.Controls.Add(Me.btn_AddLine)
        Me.Controls.Add(Me.labelNC2)
        Me.Controls.Add(Me.labelNC3)
        Me.Controls.Add(Me.labelNC14)
        Me.Controls.Add(Me.labelNC47)
        Me.Controls.Add(Me.labelNC48)
        Me.Controls.Add(Me.labelNC49)
        Me.Controls.Add(Me.labelNC46)
        Me.Controls.Add(Me.panelNC129)
        Me.Controls.Add(Me.btn_AddComment)
        Me.Controls.Add(Me.ShapeContainer3)
        Me.Controls.Add(Me.label217)
        Me.Controls.Add(Me.panelNC134)
        Me.Controls.Add(Me.headingUnderline65)
        Me.Controls.Add(Me.panelNC133)
        Me.Controls.Add(Me.headingUnderline64)
        Me.Controls.Add(Me.label218)
        Me.Controls.Add(Me.spin_LegendMarginRight)
        Me.Controls.Add(Me.label219)
        Me.Controls.Add(Me.label220)
        Me.Controls.Add(Me.spin_LegendMarginTop)
        Me.Controls.Add(Me.panelNC136)
        Me.Controls.Add(Me.headingUnderline67)
        Me.Controls.Add(Me.spin_LegendMarginBottom)
        Me.Controls.Add(Me.label229)
        Me.Controls.Add(Me.spin_LegMargInBetweenColumns)
        Me.Controls.Add(Me.spin_LegMargInBottom)
        Me.Controls.Add(Me.spin_LegMargInTop)
        Me.Controls.Add(Me.spin_LegMargInRight)
        Me.Controls.Add(Me.spin_LegMargInLeft)
        Me.Controls.Add(Me.dropDown_LegendVertSpacingGrp)
        Me.Controls.Add(Me.labelNC64)
        Me.Controls.Add(Me.dropDown_LegendUseSizeGrp)
        Me.Controls.Add(Me.labelNC41)
        Me.Controls.Add(Me.dropDown_LegendDispSymGrp)
        Me.Controls.Add(Me.labelNC65)
        Me.Controls.Add(Me.check_GLabelCustomSize)
        Me.Controls.Add(Me.panelNC137)
        Me.Controls.Add(Me.check_LegendNewColValue)
        Me.Controls.Add(Me.check_LegendNewColRefSym)
        Me.Controls.Add(Me.check_LegendShowGroup)
        Me.Controls.Add(Me.panelNC135)
        Me.Controls.Add(Me.panelNC140)
        Me.Controls.Add(Me.label222)
        Me.Controls.Add(Me.check_SLabelCustomSize)
        Me.Controls.Add(Me.dropDown_LegendDispSymRefSym)
        Me.Controls.Add(Me.labelNC66)
        Me.Controls.Add(Me.dropDown_LegendUseSizeRefSym)
        Me.Controls.Add(Me.labelNC67)
        Me.Controls.Add(Me.label215)
        Me.Controls.Add(Me.label221)
        Me.Controls.Add(Me.spin_SLabelSymbolSize)
        Me.Controls.Add(Me.label203)
        Me.Controls.Add(Me.spin_LegendMargSymText)
        Me.Controls.Add(Me.dropDown_NumLegendColumns)
        Me.Controls.Add(Me.label230)
        Me.Controls.Add(Me.labelNC58)
        Me.Controls.Add(Me.dropDown_LegendEntryOrder)
        Me.Controls.Add(Me.check_LegendNewColGroup)
        Me.Controls.Add(Me.label231)
        Me.Controls.Add(Me.panelNC139)
        Me.Controls.Add(Me.check_LegendShowTitle2)
        Me.Controls.Add(Me.panelNC101)
        Me.Controls.Add(Me.btn_Legend2Shift)
        Me.Controls.Add(Me.combo_Legend2)
        Me.Controls.Add(Me.label22)
        Me.Controls.Add(Me.label43)
        Me.Controls.Add(Me.label42)
        Me.Controls.Add(Me.label24)
        Me.Controls.Add(Me.label23)
        Me.Controls.Add(Me.label104)
        Me.Controls.Add(Me.btn_NumberMajorTicksY)
        Me.Controls.Add(Me.btn_ExtendYAxis)
        Me.Controls.Add(Me.btn_ExtendXAxis)
        Me.Controls.Add(Me.panelNC4)
        Me.Controls.Add(Me.headingUnderline2)
        Me.Controls.Add(Me.labelNC13)
        Me.Controls.Add(Me.labelNC15)
        Me.Controls.Add(Me.labelNC1)
        Me.Controls.Add(Me.labelNC9)
        Me.Controls.Add(Me.panelNC20)
        Me.Controls.Add(Me.headingUnderline18)
        Me.Controls.Add(Me.labelNC17)
        Me.Controls.Add(Me.dropDown_ScaleY)
        Me.Controls.Add(Me.panelNC29)
        Me.Controls.Add(Me.label47)
        Me.Controls.Add(Me.dropDown_LogBaseY)
        Me.Controls.Add(Me.dropDown_LogFormatY)
        Me.Controls.Add(Me.label51)
        Me.Controls.Add(Me.labelNC19)
        Me.Controls.Add(Me.labelNC20)
        Me.Controls.Add(Me.labelNC21)
        Me.Controls.Add(Me.panelNC43)
        Me.Controls.Add(Me.btn_NumberMinorTicksY)
        Me.Controls.Add(Me.headingUnderline20)
        Me.Controls.Add(Me.btn_LegendOrderDown)
        Me.Controls.Add(Me.btn_LegendOrderUp)
        Me.Controls.Add(Me.label107)
        Me.Controls.Add(Me.btn_LegendEntryOrderDown)
        Me.Controls.Add(Me.btn_LegendEntryOrderUp)
        Me.Controls.Add(Me.listBox_LegendEntryOrder)
        Me.Controls.Add(Me.btn_DeleteLine)
        Me.Controls.Add(Me.btn_DeleteSymbol)
        Me.Controls.Add(Me.btn_DeleteComment)
        Me.Controls.Add(Me.panelNC66)
        Me.Controls.Add(Me.btn_PaintDown)
        Me.Controls.Add(Me.btn_PaintUp)
        Me.Controls.Add(Me.listBox_DrawOrder)
        Me.Controls.Add(Me.label111)
        Me.Controls.Add(Me.headingLine4)
        Me.Controls.Add(Me.btn_PaintLast)
        Me.Controls.Add(Me.btn_PaintFirst)
        Me.Controls.Add(Me.label108)
        Me.Controls.Add(Me.combo_XAxisMax)
        Me.Controls.Add(Me.combo_XAxisMin)
        Me.Controls.Add(Me.combo_YAxisMax)
        Me.Controls.Add(Me.combo_YAxisMin)
        Me.Controls.Add(Me.combo_XLineMax)
        Me.Controls.Add(Me.combo_XLineMin)
        Me.Controls.Add(Me.FormBackPanel)
        Me.Controls.Add(Me.MainSplitter)
        Me.Controls.Add(Me.SideSplitter)
        Me.Controls.Add(Me.AccentBorderPanel)
        Me.Controls.Add(Me.ContentPanel)
        Me.Controls.Add(Me.FooterBorderPanel)
        Me.Controls.Add(Me.HeaderPanel2)
        Me.Controls.Add(Me.SaveButton)
        Me.Controls.Add(Me.PrintButton)
        Me.Controls.Add(Me.NewButton)
        Me.Controls.Add(Me.OpenButton)
        Me.Controls.Add(Me.DeleteButton)
        Me.Controls.Add(Me.ExportButton)
        Me.Controls.Add(Me.ImportButton)
        Me.Controls.Add(Me.RefreshButton)
        Me.Controls.Add(Me.ZoomInButton)
        Me.Controls.Add(Me.ZoomOutButton)
        Me.Controls.Add(Me.UndoButton)
        Me.Controls.Add(Me.RedoButton)
        Me.Controls.Add(Me.MainTabs)
        Me.Controls.Add(Me.SidePanel)
        Me.Controls.Add(Me.AccentTopPanel)
        Me.Controls.Add(Me.TitleLabel)
        Me.Controls.Add(Me.SubtitleLabel)
        Me.Controls.Add(Me.HeadingRule)
        Me.Controls.Add(Me.PrimaryUnderline)
        Me.Controls.Add(Me.SecondaryUnderline)
        Me.Controls.Add(Me.CaptionLabel)
        Me.Controls.Add(Me.FooterLabel)
        Me.Controls.Add(Me.FilterCombo)
        Me.Controls.Add(Me.SortCombo)
        Me.Controls.Add(Me.HintLabel)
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
        Me.Controls.Add(Me.Panel4)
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
        Me.Controls.Add(Me.Btn_BackgroundFill)
        Me.Controls.Add(Me.Check_MajorGridX)
        Me.Controls.Add(Me.Check_Line1Hort)
        Me.Controls.Add(Me.Check_Line2Vert)
        Me.Controls.Add(Me.Check_MajorGridY)
        Me.Controls.Add(Me.Check_Line1Vert)
        Me.Controls.Add(Me.Check_MinorGridY)
        Me.Controls.Add(Me.Check_Line2Hort)
        Me.Controls.Add(Me.PanelNC7)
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
        Me.Controls.Add(Me.PanelNC19)
        Me.Controls.Add(Me.Btn_LeftAxisLine)
        Me.Controls.Add(Me.Btn_BottomAxisLine)
        Me.Controls.Add(Me.Btn_Line2Vert)
        Me.Controls.Add(Me.Btn_Line1Vert)
        Me.Controls.Add(Me.Btn_GridMinorV)
        Me.Controls.Add(Me.Btn_GridMajorV)
        Me.Controls.Add(Me.Btn_Line2Hort)
        Me.Controls.Add(Me.Btn_Line1Hort)
        Me.Controls.Add(Me.Btn_GridMajorH)
        Me.Controls.Add(Me.PanelNC27)
        Me.Controls.Add(Me.PanelNC17)
        Me.Controls.Add(Me.Btn_LayoutGrpLabelUpper)
        Me.Controls.Add(Me.Btn_LayoutNumLabelLower)
        Me.Controls.Add(Me.Btn_TitleBottom2Shift)
        Me.Controls.Add(Me.Btn_TitleTop1Shift)
        Me.Controls.Add(Me.Btn_TitleBottom1Shift)
        Me.Controls.Add(Me.Btn_TitleTop2Shift)
        Me.Controls.Add(Me.Btn_LayoutNumTickLabelLower)
        Me.Controls.Add(Me.Btn_LayoutGrpTickLabelLower)
        Me.Controls.Add(Me.Btn_LegendShift)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.HeadingUnderline11)
        Me.Controls.Add(Me.PanelNC9)
        Me.Controls.Add(Me.Btn_LayoutGrpLabelLower)
        Me.Controls.Add(Me.Combo_BottomLabel)
        Me.Controls.Add(Me.Btn_BottomAxisLabelFont)
        Me.Controls.Add(Me.PanelNC11)
        Me.Controls.Add(Me.Btn_LayoutNumLabelUpper)
        Me.Controls.Add(Me.Combo_RightLabel)
        Me.Controls.Add(Me.Btn_RightAxisLabelFont)
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.Btn_RightAxisLine)
        Me.Controls.Add(Me.Btn_TopAxisLine)
        Me.Controls.Add(Me.PanelNC34)
        Me.Controls.Add(Me.Btn_LayoutNumTickLabelUpper)
        Me.Controls.Add(Me.Btn_RightRefLabFont)
        Me.Controls.Add(Me.PanelNC35)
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
        Me.Controls.Add(Me.LabelNC30)
        Me.Controls.Add(Me.LabelNC31)
        Me.Controls.Add(Me.LabelNC34)
        Me.Controls.Add(Me.PanelNC10)
        Me.Controls.Add(Me.HeadingUnderline12)
        Me.Controls.Add(Me.LabelNC6)
        Me.Controls.Add(Me.PanelNC37)
        Me.Controls.Add(Me.PanelNC32)
        Me.Controls.Add(Me.PanelNC31)
        Me.Controls.Add(Me.PanelNC28)
        Me.Controls.Add(Me.PanelNC15)
        Me.Controls.Add(Me.PanelNC8)
        Me.Controls.Add(Me.PanelNC39)
        Me.Controls.Add(Me.PanelNC38)
        Me.Controls.Add(Me.PanelNC36)
        Me.Controls.Add(Me.PanelNC26)
        Me.Controls.Add(Me.PanelNC25)
        Me.Controls.Add(Me.PanelNC14)
        Me.Controls.Add(Me.Radio_4)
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
        Me.Controls.Add(Me.PanelNC86)
        Me.Controls.Add(Me.PanelNC85)
        Me.Controls.Add(Me.PanelNC84)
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
        Me.Controls.Add(Me.PanelNC81)
        Me.Controls.Add(Me.PanelNC83)
        Me.Controls.Add(Me.Spin_VLabelLengthI)
        Me.Controls.Add(Me.PanelNC93)
        Me.Controls.Add(Me.Spin_VLabelWidthI)
        Me.Controls.Add(Me.PanelNC94)
        Me.Controls.Add(Me.Btn_VLabelShiftI)
        Me.Controls.Add(Me.PanelNC95)
        Me.Controls.Add(Me.Btn_VLabelFontI)
        Me.Controls.Add(Me.Label186)
        Me.Controls.Add(Me.Check_VLabCustomLength)
        Me.Controls.Add(Me.Check_VLabCustomWidth)
        Me.Controls.Add(Me.Check_VLabCustomLayout)
        Me.Controls.Add(Me.Check_VLabCustomFont)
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
        Me.Controls.Add(Me.PanelNC98)
        Me.Controls.Add(Me.PanelNC99)
        Me.Controls.Add(Me.PanelNC102)
        Me.Controls.Add(Me.Btn_SLabelShiftI)
        Me.Controls.Add(Me.PanelNC119)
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
        Me.Controls.Add(Me.Spin_SLabelSymbolSizeI)
        Me.Controls.Add(Me.Btn_Legend2Font)
        Me.Controls.Add(Me.Check_LegendShowTitle)
        Me.Controls.Add(Me.PanelNC141)
        Me.Controls.Add(Me.Spin_GLabVSpace)
        Me.Controls.Add(Me.Check_LegendVSpaceGroup)
        Me.Controls.Add(Me.PanelNC143)
        Me.Controls.Add(Me.Spin_VLabVSpace)
        Me.Controls.Add(Me.Check_LegendVSpaceValue)
        Me.Controls.Add(Me.PanelNC144)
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
        Me.Controls.Add(Me.LabelNC23)
        Me.Controls.Add(Me.LabelNC22)
        Me.Controls.Add(Me.LabelNC24)
        Me.Controls.Add(Me.LabelNC27)
        Me.Controls.Add(Me.LabelNC25)
        Me.Controls.Add(Me.HeadingUnderline6)
        Me.Controls.Add(Me.LabelNC52)
        Me.Controls.Add(Me.Btn_ExNewData)
        Me.Controls.Add(Me.PanelNC67)
        Me.Controls.Add(Me.HeadingUnderline10)
        Me.Controls.Add(Me.Check_BackgroundFrame)
        Me.Controls.Add(Me.PanelNC68)
        Me.Controls.Add(Me.Btn_BackgroundFrame)
        Me.Controls.Add(Me.PanelNC70)
        Me.Controls.Add(Me.HeadingUnderline30)
        Me.Controls.Add(Me.Check_BackgroundFill)
        Me.Controls.Add(Me.PanelNC80)
        Me.Controls.Add(Me.LabelNC33)
        Me.Controls.Add(Me.Check_InteriorFill)
        Me.Controls.Add(Me.PanelNC71)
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
        Me.Controls.Add(Me.DropDown_ShowLegend)
        Me.Controls.Add(Me.PanelNC110)
        Me.Controls.Add(Me.RichTextBox_Notes)
        Me.Controls.Add(Me.PanelNC112)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Controls.Add(Me.Panel_Help)
        Me.Controls.Add(Me.Btn_Help)
        Me.Controls.Add(Me.Label150)
        Me.Controls.Add(Me.Label149)
        Me.Controls.Add(Me.Label14)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Controls.Add(Me.Btn_ExDetach)
        Me.Controls.Add(Me.Check_GridBetweenX)
        Me.Controls.Add(Me.PanelNC154)
        Me.Controls.Add(Me.Btn_GridBetweenX)
        Me.Controls.Add(Me.LabelNC75)
        Me.Controls.Add(Me.Spin_CutOff)
        Me.Controls.Add(Me.PanelNC189)
        Me.Controls.Add(Me.PanelNC199)
        Me.Controls.Add(Me.Btn_DendroLines)
        Me.Controls.Add(Me.PanelNC204)
        Me.Controls.Add(Me.PanelNC206)
        Me.Controls.Add(Me.Btn_DendroFills)
        Me.Controls.Add(Me.Check_DendroFill)
        Me.Controls.Add(Me.Check_DendroLines)
        Me.Controls.Add(Me.HeadingUnderline40)
        Me.Controls.Add(Me.PanelNC208)
        Me.Controls.Add(Me.HeadingUnderline45)
        Me.Controls.Add(Me.HeadingLine14)
        Me.Controls.Add(Me.HeadingLine13)
        Me.Controls.Add(Me.HeadingLine12)
        Me.Controls.Add(Me.HeadingLine15)
        Me.Controls.Add(Me.PanelNC12)
        Me.Controls.Add(Me.HeadingUnderline48)
        Me.Controls.Add(Me.PanelNC211)
        Me.Controls.Add(Me.HeadingLine5)
        Me.Controls.Add(Me.Btn_RightRefLabFormat)
        Me.Controls.Add(Me.Btn_LeftRefLabFormat)
        Me.Controls.Add(Me.Check_NonClusteredFill)
        Me.Controls.Add(Me.PanelNC6)
        Me.Controls.Add(Me.Btn_NonClusterLines)
        Me.Controls.Add(Me.Check_NonClusterLines)
        Me.Controls.Add(Me.PanelNC16)
        Me.Controls.Add(Me.Spin_NonClusteredTransparency)
        Me.Controls.Add(Me.LabelNC40)
        Me.Controls.Add(Me.Btn_NonClusteredFill)
        Me.Controls.Add(Me.Radio_Right)
        Me.Controls.Add(Me.Radio_Up)
        Me.Controls.Add(Me.Radio_Down)
        Me.Controls.Add(Me.Radio_Left)
        Me.Controls.Add(Me.PanelNC18)
        Me.Controls.Add(Me.PanelNC21)
        Me.Controls.Add(Me.PanelNC22)
        Me.Controls.Add(Me.PanelNC13)
        Me.Controls.Add(Me.PanelNC30)
        Me.Controls.Add(Me.HeadingUnderline1)
        Me.Controls.Add(Me.DropDown_LinkType)
        Me.Controls.Add(Me.ButtonNC1)
        Me.Controls.Add(Me.Check_CancelInteractive)
        Me.Controls.Add(Me.ComboBoxPrimary)
        Me.Controls.Add(Me.ButtonFirst)
        Me.Controls.Add(Me.CheckBoxFirst)
        Me.Controls.Add(Me.PanelFirst)
        Me.Controls.Add(Me.SpinBoxFirst)
        Me.Controls.Add(Me.CheckBoxSecond)
        Me.Controls.Add(Me.PanelSecond)
        Me.Controls.Add(Me.SpinBoxSecond)
        Me.Controls.Add(Me.CheckBoxThird)
        Me.Controls.Add(Me.PanelThird)
        Me.Controls.Add(Me.SpinBoxThird)
        Me.Controls.Add(Me.CheckBoxFourth)
        Me.Controls.Add(Me.SpinBoxFourth)
        Me.Controls.Add(Me.LabelFirst)
        Me.Controls.Add(Me.CheckedListFirst)
        Me.Controls.Add(Me.CheckedListSecond)
        Me.Controls.Add(Me.CheckedListThird)
        Me.Controls.Add(Me.LabelSecond)
        Me.Controls.Add(Me.CheckedListFourth)
        Me.Controls.Add(Me.CheckedListFifth)
        Me.Controls.Add(Me.CheckedListSixth)
        Me.Controls.Add(Me.PanelFourth)
        Me.Controls.Add(Me.PanelFifth)
        Me.Controls.Add(Me.TextBoxFirst)
        Me.Controls.Add(Me.CheckBoxFifth)
        Me.Controls.Add(Me.ButtonSecond)
        Me.Controls.Add(Me.ButtonThird)
        Me.Controls.Add(Me.PanelSixth)
        Me.Controls.Add(Me.ButtonFourth)
        Me.Controls.Add(Me.ButtonFifth)
        Me.Controls.Add(Me.TextBoxSecond)
        Me.Controls.Add(Me.CheckBoxSixth)
        Me.Controls.Add(Me.PanelSeventh)
        Me.Controls.Add(Me.ButtonSixth)
        Me.Controls.Add(Me.ButtonSeventh)
        Me.Controls.Add(Me.TextBoxThird)
        Me.Controls.Add(Me.CheckBoxSeventh)
        Me.Controls.Add(Me.PanelEighth)
        Me.Controls.Add(Me.HeadingUnderlineFirst)
        Me.Controls.Add(Me.LabelThird)
        Me.Controls.Add(Me.LabelFourth)
        Me.Controls.Add(Me.LabelFifth)
        Me.Controls.Add(Me.LabelSixth)
        Me.Controls.Add(Me.LabelSeventh)
        Me.Controls.Add(Me.LabelEighth)
        Me.Controls.Add(Me.LabelNinth)
        Me.Controls.Add(Me.LabelTenth)
        Me.Controls.Add(Me.LabelEleventh)
        Me.Controls.Add(Me.TabControlMain)
        Me.Controls.Add(Me.PanelNinth)
        Me.Controls.Add(Me.HeadingUnderlineSecond)
        Me.Controls.Add(Me.LabelTwelfth)
        Me.Controls.Add(Me.SplitButton01)
        Me.Controls.Add(Me.SplitButton10)
        Me.Controls.Add(Me.SplitButton11)
        Me.Controls.Add(Me.SplitButton02)
        Me.Controls.Add(Me.SplitButton06)
        Me.Controls.Add(Me.SplitButton05)
        Me.Controls.Add(Me.SplitButton09)
        Me.Controls.Add(Me.OptionsSplitButton)
        Me.Controls.Add(Me.SplitButton04)
        Me.Controls.Add(Me.SplitButton03)
        Me.Controls.Add(Me.SplitButton08)
        Me.Controls.Add(Me.SplitButton07)
        Me.Controls.Add(Me.OutsideLine)
        Me.Controls.Add(Me.PrimarySplitButton)
        Me.Controls.Add(Me.SplitButtonA)
        Me.Controls.Add(Me.SplitAction)
        Me.Controls.Add(Me.PrintSplitButton)
        Me.Controls.Add(Me.SplitButton2)
        Me.Controls.Add(Me.SplitButton12)
        Me.Controls.Add(Me.SecondarySplitButton)
        Me.Controls.Add(Me.SplitButton1)
        Me.Controls.Add(Me.PreviewLabels)
        Me.Controls.Add(Me.DendroPicture)
        Me.Controls.Add(Me.YBar_SplitContainer)
        Me.Controls.Add(Me.FourthRadio)
        Me.Controls.Add(Me.FirstRadio)
        Me.Controls.Add(Me.ThirdRadio)
        Me.Controls.Add(Me.SecondRadio)
        Me.Controls.Add(Me.ButtonB)
        Me.Controls.Add(Me.ButtonSlot09)
        Me.Controls.Add(Me.Button3)
        Me.Controls.Add(Me.ButtonSlot10)
        Me.Controls.Add(Me.ButtonC)
        Me.Controls.Add(Me.ButtonSlot11)
        Me.Controls.Add(Me.CheckBoxNc6)
        Me.Controls.Add(Me.NcPanel09)
        Me.Controls.Add(Me.CheckBoxNc7)
        Me.Controls.Add(Me.NcPanel08)
        Me.Controls.Add(Me.CheckBoxNc9)
        Me.Controls.Add(Me.NcPanel07)
        Me.Controls.Add(Me.CheckBoxNc8)
        Me.Controls.Add(Me.NcPanel06)
        Me.Controls.Add(Me.NcCheckBox03)
        Me.Controls.Add(Me.NcPanel05)
        Me.Controls.Add(Me.NcComboBox04)
        Me.Controls.Add(Me.NcCheckBox04)
        Me.Controls.Add(Me.NcPanel04)
        Me.Controls.Add(Me.NcComboBox03)
        Me.Controls.Add(Me.NcCheckBox01)
        Me.Controls.Add(Me.NcPanel11)
        Me.Controls.Add(Me.NcComboBox02)
        Me.Controls.Add(Me.NcCheckBox02)
        Me.Controls.Add(Me.NcPanel10)
        Me.Controls.Add(Me.NcComboBox01)
        Me.Controls.Add(Me.ButtonNc4)
        Me.Controls.Add(Me.ButtonNc6)
        Me.Controls.Add(Me.ButtonNc7)
        Me.Controls.Add(Me.ButtonNc5)
        Me.Controls.Add(Me.Button04)
        Me.Controls.Add(Me.Button06)
        Me.Controls.Add(Me.Button05)
        Me.Controls.Add(Me.Button03)
        Me.Controls.Add(Me.NcButton11)
        Me.Controls.Add(Me.NcButton09)
        Me.Controls.Add(Me.NcButton07)
        Me.Controls.Add(Me.NcButton05)
        Me.Controls.Add(Me.NcButton10)
        Me.Controls.Add(Me.NcButton08)
        Me.Controls.Add(Me.NcButton06)
        Me.Controls.Add(Me.NcButton04)
        Me.Controls.Add(Me.CheckBoxNc19)
        Me.Controls.Add(Me.CheckBoxNc18)
        Me.Controls.Add(Me.Panel06)
        Me.Controls.Add(Me.CheckBox13)
        Me.Controls.Add(Me.Panel03)
        Me.Controls.Add(Me.CheckBoxNc17)
        Me.Controls.Add(Me.Panel05)
        Me.Controls.Add(Me.ComboBoxNc8)
        Me.Controls.Add(Me.ComboBox02)
        Me.Controls.Add(Me.ComboBoxNc9)
        Me.Controls.Add(Me.ComboBox01)
        Me.Controls.Add(Me.ButtonNc8)
        Me.Controls.Add(Me.Button02)
        Me.Controls.Add(Me.Button07)
        Me.Controls.Add(Me.Button13)
        Me.Controls.Add(Me.Button12)
        Me.Controls.Add(Me.Button14)
        Me.Controls.Add(Me.ButtonNc9)
        Me.Controls.Add(Me.Button01)
        Me.Controls.Add(Me.Button16)
        Me.Controls.Add(Me.Button11)
        Me.Controls.Add(Me.Button08)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.TextBox1)
        Me.Controls.Add(Me.TextBox3)
        Me.Controls.Add(Me.TextBox2)
        Me.Controls.Add(Me.SpinBox1)
        Me.Controls.Add(Me.SpinBox2)
        Me.Controls.Add(Me.SpinBox3)
        Me.Controls.Add(Me.ComboSlot01)
        Me.Controls.Add(Me.ComboSlot03)
        Me.Controls.Add(Me.ComboSlot02)
        Me.Controls.Add(Me.ComboSlot05)
        Me.Controls.Add(Me.ComboSlot07)
        Me.Controls.Add(Me.ComboSlot04)
        Me.Controls.Add(Me.ComboSlot06)
        Me.Controls.Add(Me.ComboSlot09)
        Me.Controls.Add(Me.Axis0MinLineComboBox)
        Me.Controls.Add(Me.ComboSlot08)
        Me.Controls.Add(Me.Axis0MaxLineComboBox)
        Me.Controls.Add(Me.Axis0CrossComboBox)
        Me.Controls.Add(Me.Axis1CrossComboBox)
        Me.Controls.Add(Me.Axis3CrossComboBox)
        Me.Controls.Add(Me.Axis2CrossComboBox)
        Me.Controls.Add(Me.ExtraGridLineComboBox1)
        Me.Controls.Add(Me.ExtraGridLineComboBox2)
        Me.Controls.Add(Me.ExtraGridLineComboBox3)
        Me.Controls.Add(Me.ExtraGridLineComboBox4)
        Me.Controls.Add(Me.CheckBoxNc21)
        Me.Controls.Add(Me.CheckBoxNc20)
        Me.Controls.Add(Me.Panel07)
        Me.Controls.Add(Me.CheckBox08)
        Me.Controls.Add(Me.Panel062)
        Me.Controls.Add(Me.CheckBox07)
        Me.Controls.Add(Me.Panel04)
        Me.Controls.Add(Me.ButtonSlot03)
        Me.Controls.Add(Me.ButtonSlot02)
        Me.Controls.Add(Me.CheckBox06)
        Me.Controls.Add(Me.Panel01)
        Me.Controls.Add(Me.CheckBox05)
        Me.Controls.Add(Me.Panel082)
        Me.Controls.Add(Me.CheckBox10)
        Me.Controls.Add(Me.Panel09)
        Me.Controls.Add(Me.CheckBox09)
        Me.Controls.Add(Me.Panel022)
        Me.Controls.Add(Me.ButtonNc13)
        Me.Controls.Add(Me.Button15)
        Me.Controls.Add(Me.Button17)
        Me.Controls.Add(Me.ButtonNc14)
        Me.Controls.Add(Me.CancelNcButton)
        Me.Controls.Add(Me.OkButton)
        Me.Controls.Add(Me.CheckBox02)
        Me.Controls.Add(Me.NcPanel15)
        Me.Controls.Add(Me.CheckBox01)
        Me.Controls.Add(Me.NcPanel13)
        Me.Controls.Add(Me.CheckBox04)
        Me.Controls.Add(Me.NcPanel14)
        Me.Controls.Add(Me.CheckBox03)
        Me.Controls.Add(Me.NcPanel12)
        Me.Controls.Add(Me.CheckBox12)
        Me.Controls.Add(Me.Panel10)
        Me.Controls.Add(Me.CheckBox11)
        Me.Controls.Add(Me.Panel08)
        Me.Controls.Add(Me.ButtonNc11)
        Me.Controls.Add(Me.ButtonNc12)
        Me.Controls.Add(Me.NcButton02)
        Me.Controls.Add(Me.Button18)
        Me.Controls.Add(Me.ButtonNc10)
        Me.Controls.Add(Me.NcButton03)
        Me.Controls.Add(Me.ButtonSlot01)
        Me.Controls.Add(Me.ButtonSlot04)
        Me.Controls.Add(Me.TextBox5)
        Me.Controls.Add(Me.TextBox4)
        Me.Controls.Add(Me.ButtonSlot06)
        Me.Controls.Add(Me.ButtonSlot05)
        Me.Controls.Add(Me.ButtonSlot08)
        Me.Controls.Add(Me.ButtonSlot07)
        Me.Controls.Add(Me.ButtonSlot13)
        Me.Controls.Add(Me.ButtonSlot12)
        Me.Controls.Add(Me.ButtonSlot15)
        Me.Controls.Add(Me.ButtonSlot14)
        Me.Controls.Add(Me.PlotAreaFrameCheck)
        Me.Controls.Add(Me.PlotAreaFramePanel)
        Me.Controls.Add(Me.PlotAreaFillCheck)
        Me.Controls.Add(Me.PlotAreaFillPanel)
        Me.Controls.Add(Me.DataWindowFillCheck)
        Me.Controls.Add(Me.DataWindowFillPanel)
        Me.Controls.Add(Me.PlotAreaFrameBut)
        Me.Controls.Add(Me.SpinBoxNC03)
        Me.Controls.Add(Me.SpinBoxNC01)
        Me.Controls.Add(Me.CountSpinBox)
        Me.Controls.Add(Me.NcSpinBox01)
        Me.Controls.Add(Me.NcSpinBox02)
        Me.Controls.Add(Me.NcSpinBox04)
        Me.Controls.Add(Me.NcSpinBox03)
        Me.Controls.Add(Me.ExitButton)
        Me.Controls.Add(Me.BrowseButton)
        Me.Controls.Add(Me.ColorCheckBox)
        Me.Controls.Add(Me.ResultPanel)
        Me.Controls.Add(Me.GridCheckBox)
        Me.Controls.Add(Me.MainPanel)
        Me.Controls.Add(Me.ShowCheckBox)
        Me.Controls.Add(Me.EnableCheckBox)
        Me.Controls.Add(Me.FooterPanel)
        Me.Controls.Add(Me.StepSpinBox)
        Me.Controls.Add(Me.MaxValueSpinBox)
        Me.Controls.Add(Me.PanelThree)
        Me.Controls.Add(Me.Panel102)
        Me.Controls.Add(Me.PanelEleven)
        Me.Controls.Add(Me.Button09)
        Me.Controls.Add(Me.ButtonControl1)
        Me.Controls.Add(Me.PanelControl7)
        Me.Controls.Add(Me.CheckBoxControl7)
        Me.Controls.Add(Me.PanelControl8)
        Me.Controls.Add(Me.CheckBoxNc5)
        Me.Controls.Add(Me.CheckBoxNC01)
        Me.Controls.Add(Me.Panel42)
        Me.Controls.Add(Me.ShowLabelsCheckBox2)
        Me.Controls.Add(Me.ChartPanel2)
        Me.Controls.Add(Me.CheckBoxControl4)
        Me.Controls.Add(Me.PanelControl5)
        Me.Controls.Add(Me.CheckBoxControl6)
        Me.Controls.Add(Me.CheckBoxControl2)
        Me.Controls.Add(Me.CheckBoxControl3)
        Me.Controls.Add(Me.ComboBoxNc3)
        Me.Controls.Add(Me.ComboBoxControl8)
        Me.Controls.Add(Me.ButtonNc3)
        Me.Controls.Add(Me.Button4)
        Me.Controls.Add(Me.ButtonA)
        Me.Controls.Add(Me.Button6)
        Me.Controls.Add(Me.Button5)
        Me.Controls.Add(Me.Button8)
        Me.Controls.Add(Me.ButtonFour)
        Me.Controls.Add(Me.Button7)
        Me.Controls.Add(Me.ButtonThree)
        Me.Controls.Add(Me.ButtonTwo)
        Me.Controls.Add(Me.ButtonSix)
        Me.Controls.Add(Me.ButtonOne)
        Me.Controls.Add(Me.ButtonFive)
        Me.Controls.Add(Me.DepthSpinBox)
        Me.Controls.Add(Me.FontSizeSpinBox)
        Me.Controls.Add(Me.ExtraLegendButton)
        Me.Controls.Add(Me.DepthSpinBox2)
        Me.Controls.Add(Me.ModeComboBox)
        Me.Controls.Add(Me.ComboBoxControl3)
        Me.Controls.Add(Me.ComboBoxControl2)
        Me.Controls.Add(Me.ComboBoxControl4)
        Me.Controls.Add(Me.ComboBoxControl5)
        Me.Controls.Add(Me.ComboBoxControl6)
        Me.Controls.Add(Me.ComboBoxControl7)
        Me.Controls.Add(Me.ComboBoxControl1)
        Me.Controls.Add(Me.ComboBox1)
        Me.Controls.Add(Me.ComboBox2)
        Me.Controls.Add(Me.ComboBoxTwo)
        Me.Controls.Add(Me.ComboBoxOne)
        Me.Controls.Add(Me.ActiveOnlyComboBox)
        Me.Controls.Add(Me.PanelNine)
        Me.Controls.Add(Me.SpinBox4)
        Me.Controls.Add(Me.SpinBoxB)
        Me.Controls.Add(Me.SpinBoxControl10)
        Me.Controls.Add(Me.SpinBoxControl9)
        Me.Controls.Add(Me.SpinBoxThree)
        Me.Controls.Add(Me.SpinBoxFour)
        Me.Controls.Add(Me.SpinBoxTwo)
        Me.Controls.Add(Me.SpinBoxOne)
        Me.Controls.Add(Me.TextBox6)
        Me.Controls.Add(Me.TextBoxOne)
        Me.Controls.Add(Me.TextBoxTwo)
        Me.Controls.Add(Me.CheckBox1)
        Me.Controls.Add(Me.Panel9)
        Me.Controls.Add(Me.Panel7)
        Me.Controls.Add(Me.CheckBoxControl1)
        Me.Controls.Add(Me.PanelControl4)
        Me.Controls.Add(Me.CheckBoxFour)
        Me.Controls.Add(Me.PanelSeven)
        Me.Controls.Add(Me.CheckBoxThree)
        Me.Controls.Add(Me.PanelSix)
        Me.Controls.Add(Me.CheckBoxTwo)
        Me.Controls.Add(Me.PanelFive)
        Me.Controls.Add(Me.CheckBoxOne)
        Me.Controls.Add(Me.PanelFour)
        Me.Controls.Add(Me.CheckBoxSix)
        Me.Controls.Add(Me.PanelThirteen)
        Me.Controls.Add(Me.CheckBoxFive)
        Me.Controls.Add(Me.PanelTwelve)
        Me.Controls.Add(Me.CheckBoxControl5)
        Me.Controls.Add(Me.PanelControl6)
        Me.Controls.Add(Me.SpinBoxControl8)
        Me.Controls.Add(Me.SpinBoxControl7)
        Me.Controls.Add(Me.SpinBoxControl6)
        Me.Controls.Add(Me.SpinBoxControl5)
        Me.Controls.Add(Me.SpinBoxControl4)
        Me.Controls.Add(Me.SpinBoxControl11)
        Me.Controls.Add(Me.LeafSpacingSpinBox)
        Me.Controls.Add(Me.SpinBoxControl1)
        Me.Controls.Add(Me.SpinBoxControl2)
        Me.Controls.Add(Me.SpinBoxControl3)
        Me.Controls.Add(Me.SpinBoxFive)
        Me.Controls.Add(Me.SpinBoxSix)
        Me.Controls.Add(Me.MinValueSpinBox)
        Me.Controls.Add(Me.ScaleSpinBox)
        Me.Controls.Add(Me.TextBoxD)
        Me.Controls.Add(Me.TextBoxB)
        Me.Controls.Add(Me.TextBoxC)
        Me.Controls.Add(Me.TextBoxA)
        Me.Controls.Add(Me.CheckBoxNc13)
        Me.Controls.Add(Me.Panel02)
        Me.Controls.Add(Me.CheckBoxNc15)
        Me.Controls.Add(Me.NcPanel16)
        Me.Controls.Add(Me.CheckBoxNc14)
        Me.Controls.Add(Me.Panel20)
        Me.Controls.Add(Me.CheckBoxNc12)
        Me.Controls.Add(Me.Panel18)
        Me.Controls.Add(Me.CheckBoxNc10)
        Me.Controls.Add(Me.ShowLabelsCheckBox)
        Me.Controls.Add(Me.ChartPanel)
        Me.Controls.Add(Me.CheckBoxNc11)
        Me.Controls.Add(Me.CheckBoxNc16)
        Me.Controls.Add(Me.Panel22)
        Me.Controls.Add(Me.CollapseButton)
        Me.Controls.Add(Me.OptionsPanel)
        Me.Controls.Add(Me.PreviewPanel)
        Me.Controls.Add(Me.MainSplitContainer)
        Me.Controls.Add(Me.RENLEVOPictMain)
        Me.Controls.Add(Me.btnMax)
        Me.Controls.Add(Me.GoodPanel)
        Me.Controls.Add(Me.buttonPanel)
        Me.Controls.Add(Me.MaxRestorePanel)
        Me.Controls.Add(Me.SaveButton2)
        Me.Controls.Add(Me.tbLegend)
        Me.Controls.Add(Me.picLegend)
        Me.Controls.Add(Me.TreePanel)
        Me.Controls.Add(Me.RunButton)
        Me.Controls.Add(Me.ButtonOrange01)
        Me.Controls.Add(Me.ActionButton)
        Me.Controls.Add(Me.AutoCheckBox)
        Me.Controls.Add(Me.TopHeadingLine)
        Me.Controls.Add(Me.ContentSplitter)
        Me.Controls.Add(Me.OuterShapeContainer)
        Me.Controls.Add(Me.InnerShapeContainer)
        Me.Controls.Add(Me.ShapeGroupBack)
        Me.Controls.Add(Me.ButtonOrange03)
        Me.Controls.Add(Me.chkShowClusterFill)
        Me.Controls.Add(Me.PanelNode)
        Me.Controls.Add(Me.chkShowClusterLine)
        Me.Controls.Add(Me.PanelClusterLine)
        Me.Controls.Add(Me.chkShowNonClusterLine)
        Me.Controls.Add(Me.PanelNonClusterLine)
        Me.Controls.Add(Me.chkShowNonClusterFill)
        Me.Controls.Add(Me.PanelNonClusterFill)
        Me.Controls.Add(Me.chkBackgroundFrame)
        Me.Controls.Add(Me.PanelBackgroundFrame)
        Me.Controls.Add(Me.chkBackgroundFill)
        Me.Controls.Add(Me.PanelBackgroundFill)
        Me.Controls.Add(Me.chkInteriorFill)
        Me.Controls.Add(Me.PanelInteriorFill)
        Me.Controls.Add(Me.chkAllTextLabel)
        Me.Controls.Add(Me.PanelAllTextLabel)
        Me.Controls.Add(Me.chkXTextLabel)
        Me.Controls.Add(Me.PanelXTextLabel)
        Me.Controls.Add(Me.chkYTextLabel)
        Me.Controls.Add(Me.PanelYTextLabel)
        Me.Controls.Add(Me.chkZTextLabel)
        Me.Controls.Add(Me.PanelZTextLabel)
        Me.Controls.Add(Me.chkXLines)
        Me.Controls.Add(Me.PanelXLines)
        Me.Controls.Add(Me.chkYLines)
        Me.Controls.Add(Me.PanelYLines)
        Me.Controls.Add(Me.chkZLines)
        Me.Controls.Add(Me.PanelZLines)
        Me.Controls.Add(Me.chkWLines)
        Me.Controls.Add(Me.PanelWLines)
        Me.Controls.Add(Me.chkXRef)
        Me.Controls.Add(Me.PanelXRef)
        Me.Controls.Add(Me.chkYRef)
        Me.Controls.Add(Me.PanelYRef)
        Me.Controls.Add(Me.chkZRef)
        Me.Controls.Add(Me.PanelZRef)
        Me.Controls.Add(Me.chkWRef)
        Me.Controls.Add(Me.PanelWRef)
        Me.Controls.Add(Me.chkXMajor)
        Me.Controls.Add(Me.PanelXMajor)
        Me.Controls.Add(Me.chkYMajor)
        Me.Controls.Add(Me.PanelYMajor)
        Me.Controls.Add(Me.chkZMajor)
        Me.Controls.Add(Me.PanelZMajor)
        Me.Controls.Add(Me.chkWMajor)
        Me.Controls.Add(Me.PanelWMajor)
        Me.Controls.Add(Me.chkXMinor)
        Me.Controls.Add(Me.PanelXMinor)
        Me.Controls.Add(Me.chkYMinor)
        Me.Controls.Add(Me.PanelYMinor)
        Me.Controls.Add(Me.chkWGridMajor)
        Me.Controls.Add(Me.PanelWGridMajor)
        Me.Controls.Add(Me.chkZGridMinor)
        Me.Controls.Add(Me.PanelZGridMinor)
        Me.Controls.Add(Me.chkXGridMajor)
        Me.Controls.Add(Me.PanelXGridMajor)
        Me.Controls.Add(Me.chkXGridMinor)
        Me.Controls.Add(Me.PanelXGridMinor)
        Me.Controls.Add(Me.chkGridLines1_1)
        Me.Controls.Add(Me.PanelGridLines1_1)
        Me.Controls.Add(Me.chkGridLines2_1)
        Me.Controls.Add(Me.PanelGridLines2_1)
        Me.Controls.Add(Me.chkGridLines1_2)
        Me.Controls.Add(Me.PanelGridLines1_2)
        Me.Controls.Add(Me.chkGridLines2_2)
        Me.Controls.Add(Me.PanelGridLines2_2)
        Me.Controls.Add(Me.chkShowLegend)
        Me.Controls.Add(Me.chkLegendTextLabel)
        Me.Controls.Add(Me.PanelLegendTextLabel)
        Me.Controls.Add(Me.chkLegendTextLabel2)
        Me.Controls.Add(Me.PanelLegendTextLabel2)
        Me.Controls.Add(Me.chkShowLegendFrame)
        Me.Controls.Add(Me.PanelShowLegendFrame)
        Me.Controls.Add(Me.chkShowLegendFill)
        Me.Controls.Add(Me.PanelLegendFill)
        Me.Controls.Add(Me.chkGroupNewColumn)
        Me.Controls.Add(Me.cboGroups)
        Me.Controls.Add(Me.chkVNewColumn)
        Me.Controls.Add(Me.cboVariables)
        Me.Controls.Add(Me.chkSNewColumn)
        Me.Controls.Add(Me.cboColCat)
        Me.Controls.Add(Me.chkGroupVertSpace)
        Me.Controls.Add(Me.PanelGroupVertSpace)
        Me.Controls.Add(Me.chkVertSpace)
        Me.Controls.Add(Me.PanelVertSpace)
        Me.Controls.Add(Me.chkSVertSpace)
        Me.Controls.Add(Me.PanelSVertSpace)
        Me.Controls.Add(Me.chkGroupCustomTitle)
        Me.Controls.Add(Me.PanelGroupCustomTitle)
        Me.Controls.Add(Me.chkVCustomTitle)
        Me.Controls.Add(Me.PanelVCustomTitle)
        Me.Controls.Add(Me.chkSCustomTitle)
        Me.Controls.Add(Me.PanelSCustomTitle)
        Me.Controls.Add(Me.chkShowGroups)
        Me.Controls.Add(Me.panelshowgroups)
        Me.Controls.Add(Me.PanelGroups2)
        Me.Controls.Add(Me.chkGrouptGroupCustomFont)
        Me.Controls.Add(Me.PanelGroupCustomFont)
        Me.Controls.Add(Me.chkGroupCustomLabel)
        Me.Controls.Add(Me.PanelGroupCustomLabel)
        Me.Controls.Add(Me.chkGroupCustomFil)
        Me.Controls.Add(Me.PanelGroupCustomFillLen)
        Me.Controls.Add(Me.chkGroupCustomSize)
        Me.Controls.Add(Me.PanelGroupCustomSize)
        Me.Controls.Add(Me.chkVCustomFont)
        Me.Controls.Add(Me.PanelVCustomFont)
        Me.Controls.Add(Me.chkVCustomLayout)
        Me.Controls.Add(Me.PanelVCustomFillLen)
        Me.Controls.Add(Me.chkVCustomSize)
        Me.Controls.Add(Me.PanelVCustomSize)
        Me.Controls.Add(Me.chkVCustomLength)
        Me.Controls.Add(Me.PanelVCustomLength)
        Me.Controls.Add(Me.chkSCustomFont)
        Me.Controls.Add(Me.PanelSCustomFont)
        Me.Controls.Add(Me.chkSCustomLayout)
        Me.Controls.Add(Me.PanelSCustomFillLayout)
        Me.Controls.Add(Me.chkSCustomSize)
        Me.Controls.Add(Me.PanelSCustomSize)
        Me.Controls.Add(Me.chk1stTitleTextLabel)
        Me.Controls.Add(Me.Panel1stTitleTextLabel)
        Me.Controls.Add(Me.chk2ndTitleTextLabel)
        Me.Controls.Add(Me.Panel2ndTitleTextLabel)
        Me.Controls.Add(Me.chk1stTitleTextLabel3)
        Me.Controls.Add(Me.Panel1stTitleTextLabel3)
        Me.Controls.Add(Me.chk2ndTitleTextLabel3)
        Me.Controls.Add(Me.Panel2ndTitleTextLabel3)
        Me.Controls.Add(Me.chk1stTitleTextLabel1)
        Me.Controls.Add(Me.Panel1stTitleTextLabel1)
        Me.Controls.Add(Me.chk2ndTitleTextLabel1)
        Me.Controls.Add(Me.Panel2ndTitleTextLabel1)
        Me.Controls.Add(Me.chk1stTitleTextLabel4)
        Me.Controls.Add(Me.Panel1stTitleTextLabel4)
        Me.Controls.Add(Me.chk2ndTitleTextLabel4)
        Me.Controls.Add(Me.Panel2ndTitleTextLabel4)
        Me.Controls.Add(Me.ListSlot01)
        Me.Controls.Add(Me.ListSlot02)
        Me.Controls.Add(Me.LevelButton)
        Me.Controls.Add(Me.BackgroundFrameButton)
        Me.Controls.Add(Me.RadioButtonM)
        Me.Controls.Add(Me.RadioButtonL)
        Me.Controls.Add(Me.RadioButtonK)
        Me.Controls.Add(Me.RadioButtonD)
        Me.Controls.Add(Me.RadioButtonA)
        Me.Controls.Add(Me.RadioButtonU)
        Me.Controls.Add(Me.RadioButtonT)
        Me.Controls.Add(Me.RadioButtonG)
        Me.Controls.Add(Me.RadioButtonC)
        Me.Controls.Add(Me.RadioButtonS)
        Me.Controls.Add(Me.RadioButtonR)
        Me.Controls.Add(Me.RadioButtonQ)
        Me.Controls.Add(Me.RadioButtonF)
        Me.Controls.Add(Me.RadioButtonB)
        Me.Controls.Add(Me.RadioButtonP)
        Me.Controls.Add(Me.RadioButtonO)
        Me.Controls.Add(Me.RadioButtonN)
        Me.Controls.Add(Me.RadioButtonE)
        Me.Controls.Add(Me.RadioButtonJ)
        Me.Controls.Add(Me.RadioButtonI)
        Me.Controls.Add(Me.RadioButtonH)
        Me.Controls.Add(Me.RadioButtonFour)
        Me.Controls.Add(Me.RadioButtonThree)
        Me.Controls.Add(Me.RadioButtonTwo)
        Me.Controls.Add(Me.RadioButtonOne)
        Me.Controls.Add(Me.PanelG)
        Me.Controls.Add(Me.HeadingUnderline3)
        Me.Controls.Add(Me.PanelSlot03)
        Me.Controls.Add(Me.CancelButton)
        Me.Controls.Add(Me.HeadingLabelLine)
        Me.Controls.Add(Me.MaxOS)
        Me.Controls.Add(Me.MinOS)
        Me.Controls.Add(Me.AxisCrossCombo3)
        Me.Controls.Add(Me.AxisCrossCombo2)
        Me.Controls.Add(Me.AxisCrossCombo0)
        Me.Controls.Add(Me.AxisCrossCombo1)
        Me.Controls.Add(Me.Line1T1)
        Me.Controls.Add(Me.Line1T2)
        Me.Controls.Add(Me.Line2T1)
        Me.Controls.Add(Me.Line2T2)
        Me.Name = "DendroFrm"
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Menu_File, Me.HelpMenuItem})
        Me.Menu_File.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Menu_File_New, Me.Menu_File_Load, Me.Menu_File_Save, Me.Menu_File_OK, Me.Menu_File_Cancel})
        Me.HelpMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Menu_Help_Plot, Me.Menu_Help_CommonComponents})
        Me.contextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tmS6_1, Me.tmS6_2, Me.tmS6_3, Me.tmS6_4, Me.tmS6_5, Me.tmS6_6, Me.tmS6_7, Me.tmS6_8, Me.tmS6_9, Me.tmS6_10, Me.tmS6_11})
        Me.contextMenuStrip2.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsM2_1, Me.tsM2_2, Me.tsM2_3, Me.tsM2_4, Me.tsM2_5, Me.tsM2_6, Me.tsM2_7, Me.tsM2_8, Me.tsM2_9, Me.tsM2_10, Me.tsM2_11})
        Me.ResumeLayout(False)
    End Sub
End Class
End Namespace
