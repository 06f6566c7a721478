Namespace ZENDEZO
Partial Class ContourPlotFrm
    Inherits System.Windows.Forms.Form

    Friend WithEvents checkLegendTitleRefSym As RenlevoControls.CheckBoxNC
    Friend WithEvents panel159Nc As RenlevoControls.PanelNC
    Friend WithEvents headingUnderline8 As RenlevoControls.HeadingUnderline
    Friend WithEvents labelNc4 As RenlevoControls.LabelNC
    Friend WithEvents labelNc5 As RenlevoControls.LabelNC
    Friend WithEvents labelNc7 As RenlevoControls.LabelNC
    Friend WithEvents labelNc8 As RenlevoControls.LabelNC
    Friend WithEvents labelNc12 As RenlevoControls.LabelNC
    Friend WithEvents labelNc26 As RenlevoControls.LabelNC
    Friend WithEvents labelNc42 As RenlevoControls.LabelNC
    Friend WithEvents labelNc45 As RenlevoControls.LabelNC
    Friend WithEvents labelNc56 As RenlevoControls.LabelNC
    Friend WithEvents tabControlNc2 As RenlevoControls.TabControlNC
    Friend WithEvents tabPage1Alt As System.Windows.Forms.TabPage
    Friend WithEvents panel45Nc As RenlevoControls.PanelNC
    Friend WithEvents headingUnderline21 As RenlevoControls.HeadingUnderline
    Friend WithEvents tabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents label22 As RenlevoControls.LabelNC
    Friend WithEvents label43 As RenlevoControls.LabelNC
    Friend WithEvents label42 As RenlevoControls.LabelNC
    Friend WithEvents label24 As RenlevoControls.LabelNC
    Friend WithEvents label23 As RenlevoControls.LabelNC
    Friend WithEvents tabPage7Alt As System.Windows.Forms.TabPage
    Friend WithEvents label104 As RenlevoControls.LabelNC
    Friend WithEvents numberMajorTicksXButton As RenlevoControls.ButtonNC
    Friend WithEvents numberMajorTicksYButton As RenlevoControls.ButtonNC
    Friend WithEvents extendYAxisButton As RenlevoControls.ButtonNC
    Friend WithEvents extendXAxisButton As RenlevoControls.ButtonNC
    Friend WithEvents panel4NcAlt As RenlevoControls.PanelNC
    Friend WithEvents headingUnderline2 As RenlevoControls.HeadingUnderline
    Friend WithEvents labelNc13 As RenlevoControls.LabelNC
    Friend WithEvents labelNc15 As RenlevoControls.LabelNC
    Friend WithEvents labelNc1 As RenlevoControls.LabelNC
    Friend WithEvents panel16NcAlt As RenlevoControls.PanelNC
    Friend WithEvents headingUnderline13 As RenlevoControls.HeadingUnderline
    Friend WithEvents labelNc9 As RenlevoControls.LabelNC
    Friend WithEvents numberMinorTicksXButton As RenlevoControls.ButtonNC
    Friend WithEvents dropDownScaleX As RenlevoControls.ComboBoxNC
    Friend WithEvents panel41Nc As RenlevoControls.PanelNC
    Friend WithEvents label50 As RenlevoControls.LabelNC
    Friend WithEvents dropDownLogBaseX As RenlevoControls.ComboBoxNC
    Friend WithEvents dropDownLogFormatX As RenlevoControls.ComboBoxNC
    Friend WithEvents label153 As RenlevoControls.LabelNC
    Friend WithEvents labelNc18 As RenlevoControls.LabelNC
    Friend WithEvents panel18Nc As RenlevoControls.PanelNC
    Friend WithEvents headingUnderline4 As RenlevoControls.HeadingUnderline
    Friend WithEvents panel20Nc As RenlevoControls.PanelNC
    Friend WithEvents headingUnderline18 As RenlevoControls.HeadingUnderline
    Friend WithEvents labelNc17 As RenlevoControls.LabelNC
    Friend WithEvents dropDownScaleY As RenlevoControls.ComboBoxNC
    Friend WithEvents panel29Nc As RenlevoControls.PanelNC
    Friend WithEvents label47 As RenlevoControls.LabelNC
    Friend WithEvents dropDownLogBaseY As RenlevoControls.ComboBoxNC
    Friend WithEvents dropDownLogFormatY As RenlevoControls.ComboBoxNC
    Friend WithEvents label51 As RenlevoControls.LabelNC
End Class
End Namespace
