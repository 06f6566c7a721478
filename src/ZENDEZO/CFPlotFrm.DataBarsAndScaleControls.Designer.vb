Namespace ZENDEZO
Partial Public NotInheritable Class CFPlotFrm
    Inherits System.Windows.Forms.Form

    Friend WithEvents btnDataRefLinesRight As RenlevoControls.ButtonNC
    Friend WithEvents btnDataRefLinesTop As RenlevoControls.ButtonNC
    Friend WithEvents btnDataRefLinesLeft As RenlevoControls.ButtonNC
    Friend WithEvents label9 As RenlevoControls.LabelNC
    Friend WithEvents panelNC55 As RenlevoControls.PanelNC
    Friend WithEvents btnDataBarsBottom As RenlevoControls.ButtonNC
    Friend WithEvents panelNC56 As RenlevoControls.PanelNC
    Friend WithEvents btnDataBarsTop As RenlevoControls.ButtonNC
    Friend WithEvents panelNC151 As RenlevoControls.PanelNC
    Friend WithEvents btnDataBarsLeft As RenlevoControls.ButtonNC
    Friend WithEvents panelNC152 As RenlevoControls.PanelNC
    Friend WithEvents btnDataBarsRight As RenlevoControls.ButtonNC
    Friend WithEvents label10 As RenlevoControls.LabelNC
    Friend WithEvents checkShowSymbols As RenlevoControls.CheckBoxNC
    Friend WithEvents timer1 As System.Windows.Forms.Timer
    Friend WithEvents panelNC159 As RenlevoControls.PanelNC
    Friend WithEvents headingUnderline8 As RenlevoControls.HeadingUnderline
    Friend WithEvents labelNC4 As RenlevoControls.LabelNC
    Friend WithEvents labelNC5 As RenlevoControls.LabelNC
    Friend WithEvents labelNC7 As RenlevoControls.LabelNC
    Friend WithEvents labelNC8 As RenlevoControls.LabelNC
    Friend WithEvents labelNC12 As RenlevoControls.LabelNC
    Friend WithEvents labelNC26 As RenlevoControls.LabelNC
    Friend WithEvents labelNC42 As RenlevoControls.LabelNC
    Friend WithEvents labelNC45 As RenlevoControls.LabelNC
    Friend WithEvents labelNC56 As RenlevoControls.LabelNC
    Friend WithEvents tabControlNC2 As RenlevoControls.TabControlNC
    Friend WithEvents tabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents panelNC45 As RenlevoControls.PanelNC
    Friend WithEvents headingUnderline21 As RenlevoControls.HeadingUnderline
    Friend WithEvents tabPage2Alt As System.Windows.Forms.TabPage
    Friend WithEvents label22 As RenlevoControls.LabelNC
    Friend WithEvents label43 As RenlevoControls.LabelNC
    Friend WithEvents label42 As RenlevoControls.LabelNC
    Friend WithEvents label24 As RenlevoControls.LabelNC
    Friend WithEvents label23 As RenlevoControls.LabelNC
    Friend WithEvents tabPage7Alt As System.Windows.Forms.TabPage
    Friend WithEvents label104 As RenlevoControls.LabelNC
    Friend WithEvents btnNumberMajorTicksX As RenlevoControls.ButtonNC
    Friend WithEvents btnNumberMajorTicksY As RenlevoControls.ButtonNC
    Friend WithEvents btnExtendYAxis As RenlevoControls.ButtonNC
    Friend WithEvents btnExtendXAxis As RenlevoControls.ButtonNC
    Friend WithEvents panelNC4 As RenlevoControls.PanelNC
    Friend WithEvents headingUnderline2 As RenlevoControls.HeadingUnderline
    Friend WithEvents labelNC13 As RenlevoControls.LabelNC
    Friend WithEvents labelNC15 As RenlevoControls.LabelNC
    Friend WithEvents labelNC1 As RenlevoControls.LabelNC
    Friend WithEvents panelNC16 As RenlevoControls.PanelNC
    Friend WithEvents headingUnderline13 As RenlevoControls.HeadingUnderline
    Friend WithEvents labelNC9 As RenlevoControls.LabelNC
    Friend WithEvents buttonNC122 As RenlevoControls.ButtonNC
    Friend WithEvents dropDownScaleX As RenlevoControls.ComboBoxNC
    Friend WithEvents panelNC41 As RenlevoControls.PanelNC
    Friend WithEvents label50 As RenlevoControls.LabelNC

End Class
End Namespace
