Namespace ZENDEZO
Partial Class ViolinPlotFrm
    Inherits System.Windows.Forms.Form

    Friend WithEvents headingUnderline16 As RenlevoControls.HeadingUnderline
    Friend WithEvents headingLine11 As RenlevoControls.HeadingLine
    Friend WithEvents headingUnderline3 As RenlevoControls.HeadingUnderline
    Friend WithEvents radioOrientHort As RenlevoControls.RadioButtonNC
    Friend WithEvents radioOrientVert As RenlevoControls.RadioButtonNC
    Friend WithEvents labelNc73 As RenlevoControls.LabelNC
    Friend WithEvents labelNc71 As RenlevoControls.LabelNC
    Friend WithEvents panelConnectWithinGroups As RenlevoControls.PanelNC
    Friend WithEvents headingUnderline24 As RenlevoControls.HeadingUnderline
    Friend WithEvents panelConnectBetweenGroups As RenlevoControls.PanelNC
    Friend WithEvents headingUnderline23 As RenlevoControls.HeadingUnderline
    Friend WithEvents checkGridBetweenX As RenlevoControls.CheckBoxNC
    Friend WithEvents btnGridBetweenX As RenlevoControls.SplitButton
    Friend WithEvents panelNc16 As RenlevoControls.PanelNC
    Friend WithEvents panelNc21 As RenlevoControls.PanelNC
    Friend WithEvents panelNc997 As RenlevoControls.PanelNC
    Friend WithEvents panelNc30 As RenlevoControls.PanelNC
    Friend WithEvents comboTLabelShowSymbols As RenlevoControls.ComboBoxNC
    Friend WithEvents label225 As RenlevoControls.LabelNC
    Friend WithEvents textTSeparator As RenlevoControls.TextBoxNC
    Friend WithEvents label223 As RenlevoControls.LabelNC
    Friend WithEvents comboLegendLabelOrder As RenlevoControls.ComboBoxNC
    Friend WithEvents label204 As RenlevoControls.LabelNC
    Friend WithEvents checkShowByGroups As RenlevoControls.CheckBoxNC
    Friend WithEvents listBoxTrendLines As System.Windows.Forms.CheckedListBox
    Friend WithEvents panelNc991 As RenlevoControls.PanelNC
    Friend WithEvents panelNc41 As RenlevoControls.PanelNC
    Friend WithEvents btnTTitleLayout As RenlevoControls.ButtonNC
    Friend WithEvents btnTTitleFont As RenlevoControls.ButtonNC
    Friend WithEvents textLegendTitleTrend As RenlevoControls.TextBoxNC
    Friend WithEvents checkLegendTitleTrend As RenlevoControls.CheckBoxNC
    Friend WithEvents spinTLabVSpace As RenlevoControls.SpinBoxNC
    Friend WithEvents checkLegendVSpaceTrend As RenlevoControls.CheckBoxNC
    Friend WithEvents checkLegendNewColTrend As RenlevoControls.CheckBoxNC
    Friend WithEvents spinTLabelLengthI As RenlevoControls.SpinBoxNC
    Friend WithEvents spinTLabelWidthI As RenlevoControls.SpinBoxNC
    Friend WithEvents btnTLabelShiftI As RenlevoControls.ButtonNC
    Friend WithEvents btnTLabelFontI As RenlevoControls.ButtonNC
    Friend WithEvents comboTrendLineLabel As RenlevoControls.ComboBoxNC
    Friend WithEvents label185 As RenlevoControls.LabelNC
    Friend WithEvents checkTLabelCustomLength As RenlevoControls.CheckBoxNC
    Friend WithEvents checkTLabelCustomWidth As RenlevoControls.CheckBoxNC
    Friend WithEvents checkTLabelCustomLayout As RenlevoControls.CheckBoxNC
    Friend WithEvents checkTLabelCustomFont As RenlevoControls.CheckBoxNC
    Friend WithEvents headingUnderline52 As RenlevoControls.HeadingUnderline
    Friend WithEvents panel9 As RenlevoControls.PanelNC
    Friend WithEvents panelNc156 As RenlevoControls.PanelNC
    Friend WithEvents spinTLabelWidth As RenlevoControls.SpinBoxNC
    Friend WithEvents label187 As RenlevoControls.LabelNC
    Friend WithEvents spinTLabelLength As RenlevoControls.SpinBoxNC
    Friend WithEvents label178 As RenlevoControls.LabelNC
    Friend WithEvents labelNc87 As RenlevoControls.LabelNC
    Friend WithEvents comboTLabelWidthSource As RenlevoControls.ComboBoxNC
    Friend WithEvents headingUnderline56 As RenlevoControls.HeadingUnderline
End Class
End Namespace
