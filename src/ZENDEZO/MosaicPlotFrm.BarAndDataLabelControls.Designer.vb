Namespace ZENDEZO
Partial Class MosaicPlotFrm
    Inherits System.Windows.Forms.Form

    Friend WithEvents btnConnectWithinMeans As RenlevoControls.ButtonNC
    Friend WithEvents panelNc122 As RenlevoControls.PanelNC
    Friend WithEvents btnConnectMeans As RenlevoControls.SplitButton
    Friend WithEvents btnConnectBetweenMeans As RenlevoControls.ButtonNC
    Friend WithEvents checkConnectBetweenMeans As RenlevoControls.CheckBoxNC
    Friend WithEvents btnExtendValueFormat As RenlevoControls.SplitButton
    Friend WithEvents comboExtendFromValue As RenlevoControls.ComboBoxNC
    Friend WithEvents panelNc52 As RenlevoControls.PanelNC
    Friend WithEvents headingUnderline1 As RenlevoControls.HeadingUnderline
    Friend WithEvents radioExtendFromValue As RenlevoControls.RadioButtonNC
    Friend WithEvents radioExtendFromAxis As RenlevoControls.RadioButtonNC
    Friend WithEvents panelNc56 As RenlevoControls.PanelNC
    Friend WithEvents panelNc57 As RenlevoControls.PanelNC
    Friend WithEvents labelNc18 As RenlevoControls.LabelNC
    Friend WithEvents dropDownDataLabelPosition As RenlevoControls.ComboBoxNC
    Friend WithEvents btnDataLabelLayout As RenlevoControls.ButtonNC
    Friend WithEvents btnDataLabelFont As RenlevoControls.ButtonNC
    Friend WithEvents checkDataLabels As RenlevoControls.CheckBoxNC
    Friend WithEvents headingUnderline3 As RenlevoControls.HeadingUnderline
    Friend WithEvents radioDotPlot As RenlevoControls.RadioButtonNC
    Friend WithEvents radioBarChart As RenlevoControls.RadioButtonNC
    Friend WithEvents panelBarChart As RenlevoControls.PanelNC
    Friend WithEvents panelDotPlot As RenlevoControls.PanelNC
    Friend WithEvents btnDataLabelFormat As RenlevoControls.ButtonNC
    Friend WithEvents tabButton1 As RenlevoControls.ButtonOrange
    Friend WithEvents btnLegendEntryOrderDown As RenlevoControls.ButtonNC
    Friend WithEvents btnLegendEntryOrderUp As RenlevoControls.ButtonNC
    Friend WithEvents btnLegendOrderDown As RenlevoControls.ButtonNC
    Friend WithEvents btnLegendOrderUp As RenlevoControls.ButtonNC
    Friend WithEvents panelNc81 As RenlevoControls.PanelNC
    Friend WithEvents spinVLabVSpace As RenlevoControls.SpinBoxNC
    Friend WithEvents spinVLabelLengthI As RenlevoControls.SpinBoxNC
    Friend WithEvents spinVLabelWidthI As RenlevoControls.SpinBoxNC
    Friend WithEvents btnVLabelShiftI As RenlevoControls.ButtonNC
    Friend WithEvents btnVLabelFontI As RenlevoControls.ButtonNC
    Friend WithEvents panelNc118 As RenlevoControls.PanelNC
    Friend WithEvents btnLegendTitleLayoutValue As RenlevoControls.ButtonNC
    Friend WithEvents btnLegendTitleFontValue As RenlevoControls.ButtonNC
    Friend WithEvents textBoxLegendTitleValue As RenlevoControls.TextBoxNC
    Friend WithEvents checkLegendTitleValue As RenlevoControls.CheckBoxNC
    Friend WithEvents checkLegendVSpaceValue As RenlevoControls.CheckBoxNC
    Friend WithEvents checkLegendNewColValue As RenlevoControls.CheckBoxNC
    Friend WithEvents textBoxValueLineLabel As RenlevoControls.TextBoxNC
    Friend WithEvents label186 As RenlevoControls.LabelNC
    Friend WithEvents checkVLabCustomLength As RenlevoControls.CheckBoxNC
    Friend WithEvents checkVLabCustomWidth As RenlevoControls.CheckBoxNC
    Friend WithEvents checkVLabCustomLayout As RenlevoControls.CheckBoxNC
    Friend WithEvents checkVLabCustomFont As RenlevoControls.CheckBoxNC
    Friend WithEvents panelNc98 As RenlevoControls.PanelNC
    Friend WithEvents panelNc99 As RenlevoControls.PanelNC
    Friend WithEvents spinRLabVSpace As RenlevoControls.SpinBoxNC
    Friend WithEvents btnSLabelShiftI As RenlevoControls.ButtonNC
    Friend WithEvents btnSLabelFontI As RenlevoControls.ButtonNC
    Friend WithEvents panelNc130 As RenlevoControls.PanelNC
    Friend WithEvents btnLegendTitleLayoutRefSym As RenlevoControls.ButtonNC
End Class
End Namespace
