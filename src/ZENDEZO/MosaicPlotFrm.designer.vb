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
End Class
End Namespace
