Namespace ZENDEZO
Partial NotInheritable Class ScatterPlotErrorFrm
    Inherits System.Windows.Forms.Form

    Friend WithEvents labelNC58 As RenlevoControls.LabelNC
    Friend WithEvents dropDownLegendEntryOrder As RenlevoControls.ComboBoxNC
    Friend WithEvents checkLegendNewColGroup As RenlevoControls.CheckBoxNC
    Friend WithEvents label231 As RenlevoControls.LabelNC
    Friend WithEvents panelNC139 As RenlevoControls.PanelNC
    Friend WithEvents checkLegendShowTitle2 As RenlevoControls.CheckBoxNC
    Friend WithEvents panelNC101 As RenlevoControls.PanelNC
    Friend WithEvents btnLegend2Shift As RenlevoControls.ButtonNC
    Friend WithEvents comboLegend2 As RenlevoControls.ComboBoxNC
    Friend WithEvents btnLegend2Font As RenlevoControls.ButtonNC
    Friend WithEvents checkLegendShowTitle As RenlevoControls.CheckBoxNC
    Friend WithEvents checkLegendNewColTrend As RenlevoControls.CheckBoxNC
    Friend WithEvents panelNC141 As RenlevoControls.PanelNC
    Friend WithEvents spinGLabVSpace As RenlevoControls.SpinBoxNC
    Friend WithEvents checkLegendVSpaceGroup As RenlevoControls.CheckBoxNC
    Friend WithEvents panelNC142 As RenlevoControls.PanelNC
    Friend WithEvents spinTLabVSpace As RenlevoControls.SpinBoxNC
    Friend WithEvents checkLegendVSpaceTrend As RenlevoControls.CheckBoxNC
    Friend WithEvents panelNC143 As RenlevoControls.PanelNC
    Friend WithEvents spinVLabVSpace As RenlevoControls.SpinBoxNC
    Friend WithEvents checkLegendVSpaceValue As RenlevoControls.CheckBoxNC
    Friend WithEvents panelNC144 As RenlevoControls.PanelNC
    Friend WithEvents spinRLabVSpace As RenlevoControls.SpinBoxNC
    Friend WithEvents checkLegendVSpaceRefSym As RenlevoControls.CheckBoxNC
    Friend WithEvents label225 As RenlevoControls.LabelNC
    Friend WithEvents spinLegendMargBetweenRows As RenlevoControls.SpinBoxNC
    Friend WithEvents label174 As RenlevoControls.LabelNC
    Friend WithEvents listBoxTrendLines As System.Windows.Forms.CheckedListBox
    Friend WithEvents listBoxLegendExtraSymbols As System.Windows.Forms.CheckedListBox
    Friend WithEvents listBoxLegendExtraLines As System.Windows.Forms.CheckedListBox
    Friend WithEvents listBoxGroupLegend As System.Windows.Forms.CheckedListBox
    Friend WithEvents panelNC97 As RenlevoControls.PanelNC
    Friend WithEvents label177 As RenlevoControls.LabelNC
    Friend WithEvents listBoxExtraLines As System.Windows.Forms.CheckedListBox
    Friend WithEvents listBoxExtraSymbols As System.Windows.Forms.CheckedListBox
    Friend WithEvents listBoxComment As System.Windows.Forms.CheckedListBox
    Friend WithEvents panelNC72 As RenlevoControls.PanelNC
    Friend WithEvents panelNC103 As RenlevoControls.PanelNC
    Friend WithEvents textBoxLegendTitleGroup As RenlevoControls.TextBoxNC
    Friend WithEvents checkLegendTitleGroup As RenlevoControls.CheckBoxNC
    Friend WithEvents btnLegendTitleLayoutGroup As RenlevoControls.ButtonNC
    Friend WithEvents btnLegendTitleFontGroup As RenlevoControls.ButtonNC
    Friend WithEvents panelNC114 As RenlevoControls.PanelNC
    Friend WithEvents btnLegendTitleLayoutTrend As RenlevoControls.ButtonNC
    Friend WithEvents btnLegendTitleFontTrend As RenlevoControls.ButtonNC
    Friend WithEvents textBoxLegendTitleTrend As RenlevoControls.TextBoxNC
    Friend WithEvents checkLegendTitleTrend As RenlevoControls.CheckBoxNC
    Friend WithEvents panelNC118 As RenlevoControls.PanelNC
    Friend WithEvents btnLegendTitleLayoutValue As RenlevoControls.ButtonNC
    Friend WithEvents btnLegendTitleFontValue As RenlevoControls.ButtonNC
    Friend WithEvents textBoxLegendTitleValue As RenlevoControls.TextBoxNC
    Friend WithEvents checkLegendTitleValue As RenlevoControls.CheckBoxNC
    Friend WithEvents panelNC130 As RenlevoControls.PanelNC
    Friend WithEvents btnLegendTitleLayoutRefSym As RenlevoControls.ButtonNC

End Class
End Namespace
