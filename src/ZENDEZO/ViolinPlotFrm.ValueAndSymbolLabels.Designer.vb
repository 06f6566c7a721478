Namespace ZENDEZO
Partial Class ViolinPlotFrm
    Inherits System.Windows.Forms.Form

    Friend WithEvents _checkLegendVSpaceValue As RenlevoControls.CheckBoxNC
    Friend WithEvents _checkLegendNewColValue As RenlevoControls.CheckBoxNC
    Friend WithEvents _textValueLineLabel As RenlevoControls.TextBoxNC
    Friend WithEvents _checkVLabCustomLength As RenlevoControls.CheckBoxNC
    Friend WithEvents _checkVLabCustomWidth As RenlevoControls.CheckBoxNC
    Friend WithEvents _checkVLabCustomLayout As RenlevoControls.CheckBoxNC
    Friend WithEvents _checkVLabCustomFont As RenlevoControls.CheckBoxNC
    Friend WithEvents _spinRLabVSpace As RenlevoControls.SpinBoxNC
    Friend WithEvents _btnSLabelShiftI As RenlevoControls.ButtonNC
    Friend WithEvents _btnSLabelFontI As RenlevoControls.ButtonNC
    Friend WithEvents _btnLegendTitleLayoutRefSym As RenlevoControls.ButtonNC
    Friend WithEvents _btnLegendTitleFontRefSym As RenlevoControls.ButtonNC
    Friend WithEvents _textLegendTitleRefSym As RenlevoControls.TextBoxNC
    Friend WithEvents _checkLegendTitleRefSym As RenlevoControls.CheckBoxNC
    Friend WithEvents _checkLegendVSpaceRefSym As RenlevoControls.CheckBoxNC
    Friend WithEvents _checkLegendNewColRefSym As RenlevoControls.CheckBoxNC
    Friend WithEvents _spinBoxNc02 As RenlevoControls.SpinBoxNC
    Friend WithEvents _checkSLabelCustomSize As RenlevoControls.CheckBoxNC
    Friend WithEvents _textRefSymbolLabel As RenlevoControls.TextBoxNC
    Friend WithEvents _checkSLabCustomLayout As RenlevoControls.CheckBoxNC
    Friend WithEvents _checkSLabCustomFont As RenlevoControls.CheckBoxNC
    Friend WithEvents _listBoxLegendExtraSymbols As System.Windows.Forms.CheckedListBox
    Friend WithEvents _tabButton18 As RenlevoControls.ButtonOrange
    Friend WithEvents _tabPage0 As System.Windows.Forms.TabPage
    Friend WithEvents _tabPanel18 As RenlevoControls.PanelLabelTop
    Friend WithEvents _panelGroupGap As RenlevoControls.PanelNC
    Friend WithEvents _panelPlotGap As RenlevoControls.PanelNC
    Friend WithEvents _panelSubgroupGap As RenlevoControls.PanelNC
    Friend WithEvents _comboExYMin As RenlevoControls.ComboBoxNC
    Friend WithEvents _comboExYMax As RenlevoControls.ComboBoxNC
    Friend WithEvents _radioExampleCustom As RenlevoControls.RadioButtonNC
    Friend WithEvents _radioExampleAuto As RenlevoControls.RadioButtonNC
End Class
End Namespace
