Namespace ZENDEZO
Partial NotInheritable Class DblDendroFrm
    Inherits System.Windows.Forms.Form

    Friend WithEvents checkLegendShowTitle2 As RenlevoControls.CheckBoxNC
    Friend WithEvents btnLegend2Shift As RenlevoControls.ButtonNC
    Friend WithEvents comboLegend2 As RenlevoControls.ComboBoxNC
    Friend WithEvents btnLegend2Font As RenlevoControls.ButtonNC
    Friend WithEvents checkLegendShowTitle As RenlevoControls.CheckBoxNC
    Friend WithEvents spinGLabVSpace As RenlevoControls.SpinBoxNC
    Friend WithEvents checkLegendVSpaceGroup As RenlevoControls.CheckBoxNC
    Friend WithEvents spinVLabVSpace As RenlevoControls.SpinBoxNC
    Friend WithEvents checkLegendVSpaceValue As RenlevoControls.CheckBoxNC
    Friend WithEvents spinRLabVSpace As RenlevoControls.SpinBoxNC
    Friend WithEvents checkLegendVSpaceRefSym As RenlevoControls.CheckBoxNC
    Friend WithEvents spinLegendMargBetweenRows As RenlevoControls.SpinBoxNC
    Friend WithEvents listBoxLegendExtraSymbols As System.Windows.Forms.CheckedListBox
    Friend WithEvents listBoxLegendExtraLines As System.Windows.Forms.CheckedListBox
    Friend WithEvents listBoxGroupLegend As System.Windows.Forms.CheckedListBox
    Friend WithEvents listBoxExtraLines As System.Windows.Forms.CheckedListBox
    Friend WithEvents listBoxExtraSymbols As System.Windows.Forms.CheckedListBox
    Friend WithEvents listBoxComment As System.Windows.Forms.CheckedListBox
    Friend WithEvents textBoxLegendTitleGroup As RenlevoControls.TextBoxNC
    Friend WithEvents checkLegendTitleGroup As RenlevoControls.CheckBoxNC
    Friend WithEvents btnLegendTitleLayoutGroup As RenlevoControls.ButtonNC
    Friend WithEvents btnLegendTitleFontGroup As RenlevoControls.ButtonNC
    Friend WithEvents btnLegendTitleLayoutValue As RenlevoControls.ButtonNC
    Friend WithEvents btnLegendTitleFontValue As RenlevoControls.ButtonNC
    Friend WithEvents textBoxLegendTitleValue As RenlevoControls.TextBoxNC
    Friend WithEvents checkLegendTitleValue As RenlevoControls.CheckBoxNC
    Friend WithEvents btnLegendTitleLayoutRefSym As RenlevoControls.ButtonNC
    Friend WithEvents btnLegendTitleFontRefSym As RenlevoControls.ButtonNC
    Friend WithEvents textBoxLegendTitleRefSym As RenlevoControls.TextBoxNC
    Friend WithEvents checkLegendTitleRefSym As RenlevoControls.CheckBoxNC
    Friend WithEvents tabPage1Legacy As System.Windows.Forms.TabPage
End Class
End Namespace
