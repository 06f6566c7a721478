Namespace ZENDEZO
Partial NotInheritable Class RosePlotFrm
    Inherits System.Windows.Forms.Form

    Friend WithEvents _panelFormBack1 As RenlevoControls.PanelFormBack
    Friend WithEvents _splitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents _splitContainer2 As System.Windows.Forms.SplitContainer
    Friend WithEvents _panelBlueBorder1 As RenlevoControls.PanelBlueBorder
    Friend WithEvents _tabButtonsPanel As RenlevoControls.PanelNC
    Friend WithEvents _panelBlueBorder2 As RenlevoControls.PanelBlueBorder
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
    Friend WithEvents _tabControl1 As System.Windows.Forms.TabControl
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
    Friend WithEvents _panel4 As RenlevoControls.PanelNC
    Friend WithEvents _toolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents _panelBlueTop1 As RenlevoControls.PanelBlueTop
    Friend WithEvents _label1 As RenlevoControls.LabelNC
    Friend WithEvents _label2 As RenlevoControls.LabelNC
    Friend WithEvents _headingLine3 As RenlevoControls.HeadingLine
    Friend WithEvents _headingUnderline27 As RenlevoControls.HeadingUnderline
    Friend WithEvents _headingUnderline28 As RenlevoControls.HeadingUnderline
    Friend WithEvents _label3 As RenlevoControls.LabelNC
    Friend WithEvents _label4 As RenlevoControls.LabelNC
    Friend WithEvents _comboBoxNc4 As RenlevoControls.ComboBoxNC
    Friend WithEvents _comboBoxNc5 As RenlevoControls.ComboBoxNC
    Friend WithEvents _label5 As RenlevoControls.LabelNC
End Class
End Namespace
