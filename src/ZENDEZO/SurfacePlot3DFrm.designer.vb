Namespace ZENDEZO
Partial Public NotInheritable Class SurfacePlot3DFrm
    Inherits System.Windows.Forms.Form

    Friend WithEvents FormBackPanel As RenlevoControls.PanelFormBack
    Friend WithEvents MainSplitter As System.Windows.Forms.SplitContainer
    Friend WithEvents SideSplitter As System.Windows.Forms.SplitContainer
    Friend WithEvents BlueBorderPanel As RenlevoControls.PanelBlueBorder
    Friend WithEvents NcPanel As RenlevoControls.PanelNC
    Friend WithEvents AltBlueBorderPanel As RenlevoControls.PanelBlueBorder
    Friend WithEvents AltNcPanel As RenlevoControls.PanelNC
    Friend WithEvents NcButton As RenlevoControls.ButtonNC
    Friend WithEvents AltNcButton As RenlevoControls.ButtonNC
    Friend WithEvents OrangeButton As RenlevoControls.ButtonOrange
    Friend WithEvents OrangeButtonB As RenlevoControls.ButtonOrange
    Friend WithEvents OrangeButtonC As RenlevoControls.ButtonOrange
    Friend WithEvents OrangeButtonD As RenlevoControls.ButtonOrange
    Friend WithEvents OrangeButtonE As RenlevoControls.ButtonOrange
    Friend WithEvents OrangeButtonF As RenlevoControls.ButtonOrange
    Friend WithEvents OrangeButtonG As RenlevoControls.ButtonOrange
    Friend WithEvents MainTabControl As System.Windows.Forms.TabControl
    Friend WithEvents FirstTabPage As System.Windows.Forms.TabPage
    Friend WithEvents TopLabelPanel As RenlevoControls.PanelLabelTop
    Friend WithEvents SecondTabPage As System.Windows.Forms.TabPage
    Friend WithEvents TopLabelPanelB As RenlevoControls.PanelLabelTop
    Friend WithEvents ThirdTabPage As System.Windows.Forms.TabPage
    Friend WithEvents TopLabelPanelC As RenlevoControls.PanelLabelTop
    Friend WithEvents FourthTabPage As System.Windows.Forms.TabPage
    Friend WithEvents TopLabelPanelD As RenlevoControls.PanelLabelTop
    Friend WithEvents FifthTabPage As System.Windows.Forms.TabPage
    Friend WithEvents TopLabelPanelE As RenlevoControls.PanelLabelTop
    Friend WithEvents SixthTabPage As System.Windows.Forms.TabPage
    Friend WithEvents TopLabelPanelF As RenlevoControls.PanelLabelTop
    Friend WithEvents SeventhTabPage As System.Windows.Forms.TabPage
    Friend WithEvents TopLabelPanelG As RenlevoControls.PanelLabelTop
    Friend WithEvents EighthTabPage As System.Windows.Forms.TabPage
    Friend WithEvents TopLabelPanelH As RenlevoControls.PanelLabelTop
    Friend WithEvents MainToolTip As System.Windows.Forms.ToolTip
    Friend WithEvents BlueTopPanel As RenlevoControls.PanelBlueTop
    Friend WithEvents NcLabel As RenlevoControls.LabelNC
    Friend WithEvents NcLabelB As RenlevoControls.LabelNC
    Friend WithEvents HeadingLine As RenlevoControls.HeadingLine
    Friend WithEvents HeadingUnderline As RenlevoControls.HeadingUnderline
    Friend WithEvents HeadingUnderlineB As RenlevoControls.HeadingUnderline
    Friend WithEvents NcLabelC As RenlevoControls.LabelNC
    Friend WithEvents NcLabelD As RenlevoControls.LabelNC
    Friend WithEvents NcComboBox As RenlevoControls.ComboBoxNC
    Friend WithEvents NcComboBoxB As RenlevoControls.ComboBoxNC
    Friend WithEvents NcLabelE As RenlevoControls.LabelNC
    Friend WithEvents NcPanelC As RenlevoControls.PanelNC
    Friend WithEvents NcCheckBox As RenlevoControls.CheckBoxNC
    Friend WithEvents NcCheckBoxB As RenlevoControls.CheckBoxNC
    Friend WithEvents NcComboBoxC As RenlevoControls.ComboBoxNC
    Friend WithEvents NcButtonC As RenlevoControls.ButtonNC
    Friend WithEvents NcPanelD As RenlevoControls.PanelNC
End Class
End Namespace
