Namespace ZENDEZO
Partial Class ProbPlotFrm
    Inherits System.Windows.Forms.Form

#Region "Windows Form Designer generated code "
    Friend WithEvents FormBackPanel As RenlevoControls.PanelFormBack
    Friend WithEvents MainSplitter As System.Windows.Forms.SplitContainer
    Friend WithEvents SideSplitter As System.Windows.Forms.SplitContainer
    Friend WithEvents BlueBorderPanelOne As RenlevoControls.PanelBlueBorder
    Friend WithEvents NcPanelOne As RenlevoControls.PanelNC
    Friend WithEvents BlueBorderPanelTwo As RenlevoControls.PanelBlueBorder
    Friend WithEvents NcPanelTwo As RenlevoControls.PanelNC
    Friend WithEvents NcButtonOne As RenlevoControls.ButtonNC
    Friend WithEvents NcButtonTwo As RenlevoControls.ButtonNC
    Friend WithEvents OrangeButtonOne As RenlevoControls.ButtonOrange
    Friend WithEvents OrangeButtonTwo As RenlevoControls.ButtonOrange
    Friend WithEvents OrangeButtonThree As RenlevoControls.ButtonOrange
    Friend WithEvents OrangeButtonFour As RenlevoControls.ButtonOrange
    Friend WithEvents OrangeButtonFive As RenlevoControls.ButtonOrange
    Friend WithEvents OrangeButtonSix As RenlevoControls.ButtonOrange
    Friend WithEvents OrangeButtonSeven As RenlevoControls.ButtonOrange
    Friend WithEvents OrangeButtonEight As RenlevoControls.ButtonOrange
    Friend WithEvents OrangeButtonNine As RenlevoControls.ButtonOrange
    Friend WithEvents OrangeButtonTen As RenlevoControls.ButtonOrange
    Friend WithEvents MainTabControl As System.Windows.Forms.TabControl
    Friend WithEvents FirstTabPage As System.Windows.Forms.TabPage
    Friend WithEvents TopLabelPanelOne As RenlevoControls.PanelLabelTop
    Friend WithEvents SecondTabPage As System.Windows.Forms.TabPage
    Friend WithEvents TopLabelPanelTwo As RenlevoControls.PanelLabelTop
    Friend WithEvents ThirdTabPage As System.Windows.Forms.TabPage
    Friend WithEvents TopLabelPanelThree As RenlevoControls.PanelLabelTop
    Friend WithEvents FourthTabPage As System.Windows.Forms.TabPage
    Friend WithEvents TopLabelPanelFour As RenlevoControls.PanelLabelTop
    Friend WithEvents FifthTabPage As System.Windows.Forms.TabPage
    Friend WithEvents TopLabelPanelFive As RenlevoControls.PanelLabelTop
    Friend WithEvents SixthTabPage As System.Windows.Forms.TabPage
    Friend WithEvents TopLabelPanelSix As RenlevoControls.PanelLabelTop
    Friend WithEvents SeventhTabPage As System.Windows.Forms.TabPage
    Friend WithEvents TopLabelPanelSeven As RenlevoControls.PanelLabelTop
    Friend WithEvents EighthTabPage As System.Windows.Forms.TabPage
    Friend WithEvents TopLabelPanelEight As RenlevoControls.PanelLabelTop
    Friend WithEvents NinthTabPage As System.Windows.Forms.TabPage
    Friend WithEvents TopLabelPanelNine As RenlevoControls.PanelLabelTop
    Friend WithEvents NcPanelThree As RenlevoControls.PanelNC
    Friend WithEvents NcPanelFour As RenlevoControls.PanelNC
    Friend WithEvents HelpToolTip As System.Windows.Forms.ToolTip
    Friend WithEvents NcCheckBoxOne As RenlevoControls.CheckBoxNC
    Friend WithEvents NcCheckBoxTwo As RenlevoControls.CheckBoxNC
    Friend WithEvents NcCheckBoxThree As RenlevoControls.CheckBoxNC
    Friend WithEvents BlueTopPanel As RenlevoControls.PanelBlueTop
    Friend WithEvents NcLabelOne As RenlevoControls.LabelNC
    Friend WithEvents NcLabelTwo As RenlevoControls.LabelNC
    Friend WithEvents HeadingRule As RenlevoControls.HeadingLine
    Friend WithEvents HeadingUnderlineOne As RenlevoControls.HeadingUnderline
    Friend WithEvents HeadingUnderlineTwo As RenlevoControls.HeadingUnderline
    Friend WithEvents NcLabelThree As RenlevoControls.LabelNC
#End Region

End Class
End Namespace
