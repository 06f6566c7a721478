Namespace ZENDEZO
Partial NotInheritable Class PieChartFrm
    Inherits System.Windows.Forms.Form

    Friend WithEvents FormBackPanel As RenlevoControls.PanelFormBack
    Friend WithEvents MainSplitContainer As System.Windows.Forms.SplitContainer
    Friend WithEvents DetailSplitContainer As System.Windows.Forms.SplitContainer
    Friend WithEvents BlueBorderPanel1 As RenlevoControls.PanelBlueBorder
    Friend WithEvents PanelNc1 As RenlevoControls.PanelNC
    Friend WithEvents BlueBorderPanel2 As RenlevoControls.PanelBlueBorder
    Friend WithEvents PanelNc2 As RenlevoControls.PanelNC
    Friend WithEvents ButtonNc1 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonNc2 As RenlevoControls.ButtonNC
    Friend WithEvents OrangeButton1 As RenlevoControls.ButtonOrange
    Friend WithEvents OrangeButton2 As RenlevoControls.ButtonOrange
    Friend WithEvents OrangeButton3 As RenlevoControls.ButtonOrange
    Friend WithEvents OrangeButton4 As RenlevoControls.ButtonOrange
    Friend WithEvents OrangeButton5 As RenlevoControls.ButtonOrange
    Friend WithEvents OrangeButton6 As RenlevoControls.ButtonOrange
    Friend WithEvents OrangeButton7 As RenlevoControls.ButtonOrange
    Friend WithEvents OrangeButton8 As RenlevoControls.ButtonOrange
    Friend WithEvents OrangeButton9 As RenlevoControls.ButtonOrange
    Friend WithEvents PageTabControl As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents LabelTopPanel1 As RenlevoControls.PanelLabelTop
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents LabelTopPanel2 As RenlevoControls.PanelLabelTop
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents LabelTopPanel3 As RenlevoControls.PanelLabelTop
    Friend WithEvents TabPage4 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage5 As System.Windows.Forms.TabPage
    Friend WithEvents LabelTopPanel4 As RenlevoControls.PanelLabelTop
    Friend WithEvents TabPage6 As System.Windows.Forms.TabPage
    Friend WithEvents LabelTopPanel5 As RenlevoControls.PanelLabelTop
    Friend WithEvents TabPage7 As System.Windows.Forms.TabPage
    Friend WithEvents LabelTopPanel6 As RenlevoControls.PanelLabelTop
    Friend WithEvents PanelNc3 As RenlevoControls.PanelNC
    Friend WithEvents ToolTip As System.Windows.Forms.ToolTip
    Friend WithEvents BlueTopPanel As RenlevoControls.PanelBlueTop
    Friend WithEvents LabelNc1 As RenlevoControls.LabelNC
    Friend WithEvents LabelNc2 As RenlevoControls.LabelNC
    Friend WithEvents HeadingLine As RenlevoControls.HeadingLine
    Friend WithEvents HeadingUnderline1 As RenlevoControls.HeadingUnderline
    Friend WithEvents HeadingUnderline2 As RenlevoControls.HeadingUnderline
    Friend WithEvents LabelNc3 As RenlevoControls.LabelNC
    Friend WithEvents LabelNc4 As RenlevoControls.LabelNC
    Friend WithEvents ComboBoxNc1 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBoxNc2 As RenlevoControls.ComboBoxNC
    Friend WithEvents LabelNc5 As RenlevoControls.LabelNC
    Friend WithEvents PanelNc4 As RenlevoControls.PanelNC
    Friend WithEvents CheckBoxNc1 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxNc2 As RenlevoControls.CheckBoxNC
    Friend WithEvents ComboBoxNc3 As RenlevoControls.ComboBoxNC
    Friend WithEvents ButtonNc3 As RenlevoControls.ButtonNC
    Friend WithEvents PanelNc5 As RenlevoControls.PanelNC
End Class
End Namespace
