Namespace ZENDEZO
Partial NotInheritable Class DblDendroFrm
    Inherits System.Windows.Forms.Form

    Friend WithEvents panelNc139 As RenlevoControls.PanelNC
    Friend WithEvents checkLegendShowTitle2 As RenlevoControls.CheckBoxNC
    Friend WithEvents panelNc101 As RenlevoControls.PanelNC
    Friend WithEvents btnLegend2Shift As RenlevoControls.ButtonNC
    Friend WithEvents comboLegend2 As RenlevoControls.ComboBoxNC
    Friend WithEvents btnLegend2Font As RenlevoControls.ButtonNC
    Friend WithEvents checkLegendShowTitle As RenlevoControls.CheckBoxNC
    Friend WithEvents panelNc141 As RenlevoControls.PanelNC
    Friend WithEvents spinGLabVSpace As RenlevoControls.SpinBoxNC
    Friend WithEvents checkLegendVSpaceGroup As RenlevoControls.CheckBoxNC
    Friend WithEvents panelNc143 As RenlevoControls.PanelNC
    Friend WithEvents spinVLabVSpace As RenlevoControls.SpinBoxNC
    Friend WithEvents checkLegendVSpaceValue As RenlevoControls.CheckBoxNC
    Friend WithEvents panelNc144 As RenlevoControls.PanelNC
    Friend WithEvents spinRLabVSpace As RenlevoControls.SpinBoxNC
    Friend WithEvents checkLegendVSpaceRefSym As RenlevoControls.CheckBoxNC
    Friend WithEvents spinLegendMargBetweenRows As RenlevoControls.SpinBoxNC
    Friend WithEvents label174 As RenlevoControls.LabelNC
    Friend WithEvents listBoxLegendExtraSymbols As System.Windows.Forms.CheckedListBox
    Friend WithEvents listBoxLegendExtraLines As System.Windows.Forms.CheckedListBox
    Friend WithEvents listBoxGroupLegend As System.Windows.Forms.CheckedListBox
    Friend WithEvents label177 As RenlevoControls.LabelNC
    Friend WithEvents listBoxExtraLines As System.Windows.Forms.CheckedListBox
    Friend WithEvents listBoxExtraSymbols As System.Windows.Forms.CheckedListBox
    Friend WithEvents listBoxComment As System.Windows.Forms.CheckedListBox
    Friend WithEvents panelNc72 As RenlevoControls.PanelNC
    Friend WithEvents panelNc103 As RenlevoControls.PanelNC
    Friend WithEvents textBoxLegendTitleGroup As RenlevoControls.TextBoxNC
    Friend WithEvents checkLegendTitleGroup As RenlevoControls.CheckBoxNC
    Friend WithEvents btnLegendTitleLayoutGroup As RenlevoControls.ButtonNC
    Friend WithEvents btnLegendTitleFontGroup As RenlevoControls.ButtonNC
    Friend WithEvents panelNc118 As RenlevoControls.PanelNC
    Friend WithEvents btnLegendTitleLayoutValue As RenlevoControls.ButtonNC
    Friend WithEvents btnLegendTitleFontValue As RenlevoControls.ButtonNC
    Friend WithEvents textBoxLegendTitleValue As RenlevoControls.TextBoxNC
    Friend WithEvents checkLegendTitleValue As RenlevoControls.CheckBoxNC
    Friend WithEvents panelNc130 As RenlevoControls.PanelNC
    Friend WithEvents btnLegendTitleLayoutRefSym As RenlevoControls.ButtonNC
    Friend WithEvents btnLegendTitleFontRefSym As RenlevoControls.ButtonNC
    Friend WithEvents textBoxLegendTitleRefSym As RenlevoControls.TextBoxNC
    Friend WithEvents checkLegendTitleRefSym As RenlevoControls.CheckBoxNC
    Friend WithEvents timer1 As System.Windows.Forms.Timer
    Friend WithEvents panelNc159 As RenlevoControls.PanelNC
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
    Friend WithEvents tabPage1Legacy As System.Windows.Forms.TabPage
End Class
End Namespace
