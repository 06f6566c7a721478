Namespace ZENDEZO
Partial Class ContourPlotFrm
    Inherits System.Windows.Forms.Form

    Friend WithEvents checkLegendTitleRefSym As RenlevoControls.CheckBoxNC
    Friend WithEvents panel159Nc As RenlevoControls.PanelNC
    Friend WithEvents tabPage1Alt As System.Windows.Forms.TabPage
    Friend WithEvents panel45Nc As RenlevoControls.PanelNC
    Friend WithEvents tabPage7Alt As System.Windows.Forms.TabPage
    Friend WithEvents numberMajorTicksXButton As RenlevoControls.ButtonNC
    Friend WithEvents numberMajorTicksYButton As RenlevoControls.ButtonNC
    Friend WithEvents extendYAxisButton As RenlevoControls.ButtonNC
    Friend WithEvents extendXAxisButton As RenlevoControls.ButtonNC
    Friend WithEvents panel4NcAlt As RenlevoControls.PanelNC
    Friend WithEvents panel16NcAlt As RenlevoControls.PanelNC
    Friend WithEvents numberMinorTicksXButton As RenlevoControls.ButtonNC
    Friend WithEvents dropDownScaleX As RenlevoControls.ComboBoxNC
    Friend WithEvents panel41Nc As RenlevoControls.PanelNC
    Friend WithEvents dropDownLogBaseX As RenlevoControls.ComboBoxNC
    Friend WithEvents dropDownLogFormatX As RenlevoControls.ComboBoxNC
    Friend WithEvents panel18Nc As RenlevoControls.PanelNC
    Friend WithEvents panel20Nc As RenlevoControls.PanelNC
    Friend WithEvents dropDownScaleY As RenlevoControls.ComboBoxNC
    Friend WithEvents panel29Nc As RenlevoControls.PanelNC
    Friend WithEvents dropDownLogBaseY As RenlevoControls.ComboBoxNC
    Friend WithEvents dropDownLogFormatY As RenlevoControls.ComboBoxNC
End Class
End Namespace
