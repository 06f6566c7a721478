Namespace ZENDEZO
Partial Class DblDendroFrm
    Inherits System.Windows.Forms.Form

    Friend WithEvents panelNc36 As RenlevoControls.PanelNC
    Friend WithEvents btnRightMinorTick As RenlevoControls.ButtonNC
    Friend WithEvents btnNumberMinorTicksY As RenlevoControls.ButtonNC
    Friend WithEvents headingUnderline20 As RenlevoControls.HeadingUnderline
    Friend WithEvents checkMinorTicksRight As RenlevoControls.CheckBoxNC
    Friend WithEvents panelNc25 As RenlevoControls.PanelNC
    Friend WithEvents btnLeftMinorTick As RenlevoControls.ButtonNC
    Friend WithEvents checkMinorTicksLeft As RenlevoControls.CheckBoxNC
    Friend WithEvents panelNc30 As RenlevoControls.PanelNC
    Friend WithEvents panelNonClusteredRows As RenlevoControls.PanelNC
    Friend WithEvents spinNonClusteredTransparencyRows As RenlevoControls.SpinBoxNC
    Friend WithEvents labelNc40 As RenlevoControls.LabelNC
    Friend WithEvents btnNonClusteredFillRows As RenlevoControls.SplitButton
    Friend WithEvents headingUnderline1 As RenlevoControls.HeadingUnderline
    Friend WithEvents checkNonClusteredFillRows As RenlevoControls.CheckBoxNC
    Friend WithEvents panelDendroFillsRows As RenlevoControls.PanelNC
    Friend WithEvents btnDendroFillsRows As RenlevoControls.ButtonNC
    Friend WithEvents checkDendroFillRows As RenlevoControls.CheckBoxNC
    Friend WithEvents panelNc208 As RenlevoControls.PanelNC
    Friend WithEvents panelNonClusterLinesRows As RenlevoControls.PanelNC
    Friend WithEvents btnNonClusterLinesRows As RenlevoControls.SplitButton
    Friend WithEvents panelDendroLinesRows As RenlevoControls.PanelNC
    Friend WithEvents btnDendroLinesRows As RenlevoControls.ButtonNC
    Friend WithEvents checkNonClusterLinesRows As RenlevoControls.CheckBoxNC
    Friend WithEvents headingUnderline45 As RenlevoControls.HeadingUnderline
    Friend WithEvents checkDendroLinesRows As RenlevoControls.CheckBoxNC
    Friend WithEvents btnTickNumberRows As RenlevoControls.ButtonNC
    Friend WithEvents btnDecimalsTickLabelsRows As RenlevoControls.ButtonNC
    Friend WithEvents comboLabelRowsHeatmap As RenlevoControls.ComboBoxNC
    Friend WithEvents comboLabelRowsDendro As RenlevoControls.ComboBoxNC
    Friend WithEvents panelNc17 As RenlevoControls.PanelNC
    Friend WithEvents headingUnderline9 As RenlevoControls.HeadingUnderline
    Friend WithEvents labelNc62 As RenlevoControls.LabelNC
    Friend WithEvents panelNc9 As RenlevoControls.PanelNC
    Friend WithEvents labelNc39 As RenlevoControls.LabelNC
    Friend WithEvents headingUnderline4 As RenlevoControls.HeadingUnderline
    Friend WithEvents labelNc60 As RenlevoControls.LabelNC
    Friend WithEvents labelNc78 As RenlevoControls.LabelNC
    Friend WithEvents labelNc77 As RenlevoControls.LabelNC
    Friend WithEvents labelNc70 As RenlevoControls.LabelNC
    Friend WithEvents labelNc69 As RenlevoControls.LabelNC
    Friend WithEvents panelNc60 As RenlevoControls.PanelNC
    Friend WithEvents headingUnderline24 As RenlevoControls.HeadingUnderline
    Friend WithEvents btnHeatmapFill As RenlevoControls.SplitButton
    Friend WithEvents labelNc72 As RenlevoControls.LabelNC
    Friend WithEvents spinHeatmapTransparency As RenlevoControls.SpinBoxNC
    Friend WithEvents panelNc24 As RenlevoControls.PanelNC
    Friend WithEvents spinScaleVars As RenlevoControls.SpinBoxNC
    Friend WithEvents labelNc18 As RenlevoControls.LabelNC
    Friend WithEvents spinScaleRows As RenlevoControls.SpinBoxNC
    Friend WithEvents tabPage19 As System.Windows.Forms.TabPage
    Friend WithEvents tabPage20 As System.Windows.Forms.TabPage
    Friend WithEvents panelNc50 As RenlevoControls.PanelNC
    Friend WithEvents radioLayout6 As RenlevoControls.RadioButtonNC
End Class
End Namespace
