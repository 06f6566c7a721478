Namespace ZENDEZO
Partial Class ScatterPlot3DFrm
    Inherits System.Windows.Forms.Form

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
    Friend WithEvents _tabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents _tabPanel3 As RenlevoControls.PanelLabelTop
    Friend WithEvents _tabPage5 As System.Windows.Forms.TabPage
    Friend WithEvents _tabPanel5 As RenlevoControls.PanelLabelTop
    Friend WithEvents _tabPage15 As System.Windows.Forms.TabPage
    Friend WithEvents _tabPanel15 As RenlevoControls.PanelLabelTop
    Friend WithEvents _tabPanel1 As RenlevoControls.PanelLabelTop
    Friend WithEvents _tabPage13 As System.Windows.Forms.TabPage
    Friend WithEvents _tabPanel13 As RenlevoControls.PanelLabelTop
    Friend WithEvents _tabPanel2 As RenlevoControls.PanelLabelTop
    Friend WithEvents _tabPanel7 As RenlevoControls.PanelLabelTop
    Friend WithEvents _tabPage10 As System.Windows.Forms.TabPage
    Friend WithEvents _tabPanel10 As RenlevoControls.PanelLabelTop
    Friend WithEvents _tabPanel9 As RenlevoControls.PanelLabelTop
    Friend WithEvents _checkConnect As RenlevoControls.CheckBoxNC
    Friend WithEvents _checkSpline As RenlevoControls.CheckBoxNC
    Friend WithEvents _checkMedSmooth As RenlevoControls.CheckBoxNC
    Friend WithEvents _checkLoess As RenlevoControls.CheckBoxNC
    Friend WithEvents _checkPoly As RenlevoControls.CheckBoxNC
End Class
End Namespace
