Namespace ZENDEZO
Partial Class DblDendroFrm
    Inherits System.Windows.Forms.Form

    Friend WithEvents panelTickLabelsVertHeatmap As RenlevoControls.PanelNC
    Friend WithEvents btnVarsLowerAxisLine As RenlevoControls.SplitButton
    Friend WithEvents btnRowsLowerAxisLine As RenlevoControls.SplitButton
    Friend WithEvents panelTickLabelsHortHeatmap As RenlevoControls.PanelNC
    Friend WithEvents panelLabelHortDendro As RenlevoControls.PanelNC
    Friend WithEvents btnLayoutLabelRowsDendro As RenlevoControls.ButtonNC
    Friend WithEvents btnLayoutLabelVarsHeatmap As RenlevoControls.ButtonNC
    Friend WithEvents btnTitleBottom2Shift As RenlevoControls.ButtonNC
    Friend WithEvents btnTitleTop1Shift As RenlevoControls.ButtonNC
    Friend WithEvents btnTitleBottom1Shift As RenlevoControls.ButtonNC
    Friend WithEvents btnTitleTop2Shift As RenlevoControls.ButtonNC
    Friend WithEvents btnLayoutTickLabelRowsHeatmap As RenlevoControls.ButtonNC
    Friend WithEvents btnLegendShift As RenlevoControls.ButtonNC
    Friend WithEvents panel1 As RenlevoControls.PanelNC
    Friend WithEvents headingUnderline11 As RenlevoControls.HeadingUnderline
    Friend WithEvents panelLabelHortHeatmap As RenlevoControls.PanelNC
    Friend WithEvents btnLayoutLabelRowsHeatmap As RenlevoControls.ButtonNC
    Friend WithEvents btnFontLabelRowsHeatmap As RenlevoControls.ButtonNC
    Friend WithEvents panelLabelVertDendro As RenlevoControls.PanelNC
    Friend WithEvents btnLayoutLabelVarsDendro As RenlevoControls.ButtonNC
    Friend WithEvents btnFontLabelVarsDendro As RenlevoControls.ButtonNC
    Friend WithEvents panel3 As RenlevoControls.PanelNC
    Friend WithEvents btnVarsUpperAxisLine As RenlevoControls.SplitButton
    Friend WithEvents btnRowsUpperAxisLine As RenlevoControls.SplitButton
    Friend WithEvents panelTickLabelsVertDendro As RenlevoControls.PanelNC
    Friend WithEvents btnFontTickLabelsVarsDendro As RenlevoControls.ButtonNC
    Friend WithEvents panelTickLabelsHortDendro As RenlevoControls.PanelNC
    Friend WithEvents btnLayoutTickLabelRowsDendro As RenlevoControls.ButtonNC
    Friend WithEvents btnFontTickLabelsRowsDendro As RenlevoControls.ButtonNC
    Friend WithEvents btnTickmarksRows As RenlevoControls.ButtonNC
    Friend WithEvents btnTitleRight2Shift As RenlevoControls.ButtonNC
    Friend WithEvents comboTitleRight2 As RenlevoControls.ComboBoxNC
    Friend WithEvents btnTitleRight2Font As RenlevoControls.ButtonNC
    Friend WithEvents btnTitleRight1Shift As RenlevoControls.ButtonNC
    Friend WithEvents comboTitleRight1 As RenlevoControls.ComboBoxNC
    Friend WithEvents btnTitleRight1Font As RenlevoControls.ButtonNC
    Friend WithEvents checkTitleRight1 As RenlevoControls.CheckBoxNC
    Friend WithEvents checkTitleRight2 As RenlevoControls.CheckBoxNC
    Friend WithEvents btnTitleLeft2Shift As RenlevoControls.ButtonNC
    Friend WithEvents comboTitleLeft2 As RenlevoControls.ComboBoxNC
    Friend WithEvents btnTitleLeft2Font As RenlevoControls.ButtonNC
    Friend WithEvents btnTitleLeft1Shift As RenlevoControls.ButtonNC
    Friend WithEvents comboTitleLeft1 As RenlevoControls.ComboBoxNC
    Friend WithEvents btnTitleLeft1Font As RenlevoControls.ButtonNC
    Friend WithEvents checkTitleLeft1 As RenlevoControls.CheckBoxNC
    Friend WithEvents checkTitleLeft2 As RenlevoControls.CheckBoxNC
    Friend WithEvents panel12 As RenlevoControls.PanelNC
    Friend WithEvents headingUnderline14 As RenlevoControls.HeadingUnderline
    Friend WithEvents label146 As RenlevoControls.LabelNC
    Friend WithEvents label151 As RenlevoControls.LabelNC
    Friend WithEvents label160 As RenlevoControls.LabelNC
    Friend WithEvents label161 As RenlevoControls.LabelNC
    Friend WithEvents spinBorderTop As RenlevoControls.SpinBoxNC
    Friend WithEvents spinBorderBottom As RenlevoControls.SpinBoxNC
    Friend WithEvents spinBorderRight As RenlevoControls.SpinBoxNC
End Class
End Namespace
