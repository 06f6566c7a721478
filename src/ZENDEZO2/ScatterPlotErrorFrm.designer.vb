Namespace ZENDEZO
Partial Class ScatterPlotErrorFrm
    Inherits System.Windows.Forms.Form

    Friend WithEvents labelNC34 As RenlevoControls.LabelNC
    Friend WithEvents panelNC10 As RenlevoControls.PanelNC
    Friend WithEvents headingUnderline12 As RenlevoControls.HeadingUnderline
    Friend WithEvents labelNC6 As RenlevoControls.LabelNC
    Friend WithEvents panelNC37 As RenlevoControls.PanelNC
    Friend WithEvents panelNC32 As RenlevoControls.PanelNC
    Friend WithEvents panelNC31 As RenlevoControls.PanelNC
    Friend WithEvents panelNC28 As RenlevoControls.PanelNC
    Friend WithEvents panelNC15 As RenlevoControls.PanelNC
    Friend WithEvents panelNC8 As RenlevoControls.PanelNC
    Friend WithEvents panelNC39 As RenlevoControls.PanelNC
    Friend WithEvents panelNC38 As RenlevoControls.PanelNC
    Friend WithEvents panelNC36 As RenlevoControls.PanelNC
    Friend WithEvents panelNC26 As RenlevoControls.PanelNC
    Friend WithEvents panelNC25 As RenlevoControls.PanelNC
    Friend WithEvents panelNC14 As RenlevoControls.PanelNC
    Friend WithEvents panelNC44 As RenlevoControls.PanelNC
    Friend WithEvents panelNC42 As RenlevoControls.PanelNC
    Friend WithEvents panelNC47 As RenlevoControls.PanelNC
    Friend WithEvents panelNC46 As RenlevoControls.PanelNC
    Friend WithEvents panelNC52 As RenlevoControls.PanelNC
    Friend WithEvents panelNC51 As RenlevoControls.PanelNC
    Friend WithEvents panelNC50 As RenlevoControls.PanelNC
    Friend WithEvents panelNC49 As RenlevoControls.PanelNC
    Friend WithEvents panelNC54 As RenlevoControls.PanelNC
    Friend WithEvents panelNC53 As RenlevoControls.PanelNC
    Friend WithEvents panelNC61 As RenlevoControls.PanelNC
    Friend WithEvents panelNC62 As RenlevoControls.PanelNC
    Friend WithEvents panelNC65 As RenlevoControls.PanelNC
    Friend WithEvents panelNC64 As RenlevoControls.PanelNC
    Friend WithEvents panelNC63 As RenlevoControls.PanelNC
    Friend WithEvents tabButton15 As RenlevoControls.ButtonOrange
    Friend WithEvents tabButton14 As RenlevoControls.ButtonOrange
    Friend WithEvents tabButton13 As RenlevoControls.ButtonOrange
    Friend WithEvents tabPage_13 As System.Windows.Forms.TabPage
    Friend WithEvents tabPage_14 As System.Windows.Forms.TabPage
    Friend WithEvents tabPage_15 As System.Windows.Forms.TabPage
    Friend WithEvents tabPanel13 As RenlevoControls.PanelLabelTop
    Friend WithEvents tabPanel14 As RenlevoControls.PanelLabelTop
    Friend WithEvents tabPanel15 As RenlevoControls.PanelLabelTop
    Friend WithEvents panelNC2 As RenlevoControls.PanelNC
    Friend WithEvents headingUnderline5 As RenlevoControls.HeadingUnderline
    Friend WithEvents panelNC3 As RenlevoControls.PanelNC
    Friend WithEvents headingUnderline15 As RenlevoControls.HeadingUnderline
    Friend WithEvents panelNC23 As RenlevoControls.PanelNC
    Friend WithEvents headingUnderline19 As RenlevoControls.HeadingUnderline
    Friend WithEvents panelNC48 As RenlevoControls.PanelNC
    Friend WithEvents headingUnderline22 As RenlevoControls.HeadingUnderline
    Friend WithEvents panelNC69 As RenlevoControls.PanelNC
    Friend WithEvents headingUnderline26 As RenlevoControls.HeadingUnderline
    Friend WithEvents panelNC74 As RenlevoControls.PanelNC
    Friend WithEvents headingUnderline29 As RenlevoControls.HeadingUnderline
    Friend WithEvents panelNC5 As RenlevoControls.PanelNC
    Friend WithEvents headingUnderline36 As RenlevoControls.HeadingUnderline
    Friend WithEvents panelNC77 As RenlevoControls.PanelNC
End Class
End Namespace
