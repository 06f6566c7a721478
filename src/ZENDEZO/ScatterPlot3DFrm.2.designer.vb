Namespace ZENDEZO
Partial Class ScatterPlot3DFrm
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
    Friend WithEvents _tabButton8 As RenlevoControls.ButtonOrange
    Friend WithEvents _tabButton2 As RenlevoControls.ButtonOrange
    Friend WithEvents _tabButton1 As RenlevoControls.ButtonOrange
    Friend WithEvents _tabButton4 As RenlevoControls.ButtonOrange
    Friend WithEvents _tabButton3 As RenlevoControls.ButtonOrange
    Friend WithEvents _tabButton6 As RenlevoControls.ButtonOrange
    Friend WithEvents _tabButton12 As RenlevoControls.ButtonOrange
    Friend WithEvents _tabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents _tabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents _tabPanel3 As RenlevoControls.PanelLabelTop
    Friend WithEvents _tabPage5 As System.Windows.Forms.TabPage
    Friend WithEvents _tabPanel5 As RenlevoControls.PanelLabelTop
    Friend WithEvents _tabPage15 As System.Windows.Forms.TabPage
    Friend WithEvents _tabPanel15 As RenlevoControls.PanelLabelTop
    Friend WithEvents _tabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents _tabPanel1 As RenlevoControls.PanelLabelTop
    Friend WithEvents _tabPage13 As System.Windows.Forms.TabPage
    Friend WithEvents _tabPanel13 As RenlevoControls.PanelLabelTop
    Friend WithEvents _tabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents _tabPanel2 As RenlevoControls.PanelLabelTop
    Friend WithEvents _tabPage7 As System.Windows.Forms.TabPage
    Friend WithEvents _tabPanel7 As RenlevoControls.PanelLabelTop
    Friend WithEvents _tabPage10 As System.Windows.Forms.TabPage
    Friend WithEvents _tabPanel10 As RenlevoControls.PanelLabelTop
    Friend WithEvents _tabPage9 As System.Windows.Forms.TabPage
    Friend WithEvents _tabPanel9 As RenlevoControls.PanelLabelTop
    Friend WithEvents _toolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents _checkConnect As RenlevoControls.CheckBoxNC
    Friend WithEvents _checkSpline As RenlevoControls.CheckBoxNC
    Friend WithEvents _checkMedSmooth As RenlevoControls.CheckBoxNC
    Friend WithEvents _checkLoess As RenlevoControls.CheckBoxNC
    Friend WithEvents _checkPoly As RenlevoControls.CheckBoxNC
    Friend WithEvents _panelBlueTop1 As RenlevoControls.PanelBlueTop
    Friend WithEvents _label1 As RenlevoControls.LabelNC
    Friend WithEvents _label2 As RenlevoControls.LabelNC
    Friend WithEvents _headingLine3 As RenlevoControls.HeadingLine
    Friend WithEvents _headingUnderline27 As RenlevoControls.HeadingUnderline
    Friend WithEvents _headingUnderline28 As RenlevoControls.HeadingUnderline
    Friend WithEvents _label3 As RenlevoControls.LabelNC
    Friend WithEvents _label4 As RenlevoControls.LabelNC
    Friend WithEvents _comboBoxNc4 As RenlevoControls.ComboBoxNC
End Class
End Namespace
