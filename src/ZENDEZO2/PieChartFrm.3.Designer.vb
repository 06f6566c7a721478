Namespace ZENDEZO
Partial NotInheritable Class PieChartFrm
    Inherits System.Windows.Forms.Form


    Friend WithEvents _panelNC15 As RenlevoControls.PanelNC
    Friend WithEvents _panelNC8 As RenlevoControls.PanelNC
    Friend WithEvents _panelNC39 As RenlevoControls.PanelNC
    Friend WithEvents _panelNC38 As RenlevoControls.PanelNC
    Friend WithEvents _panelNC36 As RenlevoControls.PanelNC
    Friend WithEvents _panelNC26 As RenlevoControls.PanelNC
    Friend WithEvents _panelNC25 As RenlevoControls.PanelNC
    Friend WithEvents _panelNC14 As RenlevoControls.PanelNC
    Friend WithEvents _panelNC44 As RenlevoControls.PanelNC
    Friend WithEvents _panelNC42 As RenlevoControls.PanelNC
    Friend WithEvents _panelNC47 As RenlevoControls.PanelNC
    Friend WithEvents _panelNC46 As RenlevoControls.PanelNC
    Friend WithEvents _panelNC52 As RenlevoControls.PanelNC
    Friend WithEvents _panelNC51 As RenlevoControls.PanelNC
    Friend WithEvents _panelNC50 As RenlevoControls.PanelNC
    Friend WithEvents _panelNC49 As RenlevoControls.PanelNC
    Friend WithEvents _panelNC54 As RenlevoControls.PanelNC
    Friend WithEvents _panelNC53 As RenlevoControls.PanelNC
    Friend WithEvents _panelNC61 As RenlevoControls.PanelNC
    Friend WithEvents _panelNC62 As RenlevoControls.PanelNC
    Friend WithEvents _panelNC65 As RenlevoControls.PanelNC
    Friend WithEvents _panelNC64 As RenlevoControls.PanelNC
    Friend WithEvents _panelNC63 As RenlevoControls.PanelNC
    Friend WithEvents _tabButton15 As RenlevoControls.ButtonOrange
    Friend WithEvents _tabButton13 As RenlevoControls.ButtonOrange
    Friend WithEvents _tabPage13 As System.Windows.Forms.TabPage
    Friend WithEvents _tabPage15 As System.Windows.Forms.TabPage
    Friend WithEvents _tabPanel13 As RenlevoControls.PanelLabelTop
    Friend WithEvents _tabPanel15 As RenlevoControls.PanelLabelTop
    Friend WithEvents _panelNC2 As RenlevoControls.PanelNC
    Friend WithEvents _headingUnderline5 As RenlevoControls.HeadingUnderline
    Friend WithEvents _panelNC3 As RenlevoControls.PanelNC
    Friend WithEvents _headingUnderline15 As RenlevoControls.HeadingUnderline
    Friend WithEvents _panelNC23 As RenlevoControls.PanelNC
    Friend WithEvents _headingUnderline19 As RenlevoControls.HeadingUnderline
    Friend WithEvents _panelNC48 As RenlevoControls.PanelNC
    Friend WithEvents _headingUnderline22 As RenlevoControls.HeadingUnderline
    Friend WithEvents _panelNC69 As RenlevoControls.PanelNC
    Friend WithEvents _headingUnderline26 As RenlevoControls.HeadingUnderline
    Friend WithEvents _panelNC74 As RenlevoControls.PanelNC
    Friend WithEvents _headingUnderline29 As RenlevoControls.HeadingUnderline
    Friend WithEvents _panelNC5 As RenlevoControls.PanelNC
    Friend WithEvents _headingUnderline36 As RenlevoControls.HeadingUnderline
    Friend WithEvents _panelNC77 As RenlevoControls.PanelNC
    Friend WithEvents _headingUnderline37 As RenlevoControls.HeadingUnderline
    Friend WithEvents _tabButton16 As RenlevoControls.ButtonOrange
    Friend WithEvents _tabPage16 As System.Windows.Forms.TabPage
    Friend WithEvents _tabPanel16 As RenlevoControls.PanelLabelTop
    Friend WithEvents _labelNC10 As RenlevoControls.LabelNC
    Friend WithEvents _panelNC106 As RenlevoControls.PanelNC
    Friend WithEvents _headingUnderline46 As RenlevoControls.HeadingUnderline
    Friend WithEvents _labelNC11 As RenlevoControls.LabelNC
    Friend WithEvents _labelNC16 As RenlevoControls.LabelNC
    Friend WithEvents _headingUnderline42 As RenlevoControls.HeadingUnderline
End Class
End Namespace
