Namespace ZENDEZO
Partial Class ViolinPlotFrm
    Inherits System.Windows.Forms.Form

    Friend WithEvents _checkLegendVSpaceValue As RenlevoControls.CheckBoxNC
    Friend WithEvents _checkLegendNewColValue As RenlevoControls.CheckBoxNC
    Friend WithEvents _textValueLineLabel As RenlevoControls.TextBoxNC
    Friend WithEvents _label186 As RenlevoControls.LabelNC
    Friend WithEvents _checkVLabCustomLength As RenlevoControls.CheckBoxNC
    Friend WithEvents _checkVLabCustomWidth As RenlevoControls.CheckBoxNC
    Friend WithEvents _checkVLabCustomLayout As RenlevoControls.CheckBoxNC
    Friend WithEvents _checkVLabCustomFont As RenlevoControls.CheckBoxNC
    Friend WithEvents _panelNc98 As RenlevoControls.PanelNC
    Friend WithEvents _panelNc99 As RenlevoControls.PanelNC
    Friend WithEvents _spinRLabVSpace As RenlevoControls.SpinBoxNC
    Friend WithEvents _btnSLabelShiftI As RenlevoControls.ButtonNC
    Friend WithEvents _btnSLabelFontI As RenlevoControls.ButtonNC
    Friend WithEvents _panelNc130 As RenlevoControls.PanelNC
    Friend WithEvents _btnLegendTitleLayoutRefSym As RenlevoControls.ButtonNC
    Friend WithEvents _btnLegendTitleFontRefSym As RenlevoControls.ButtonNC
    Friend WithEvents _textLegendTitleRefSym As RenlevoControls.TextBoxNC
    Friend WithEvents _checkLegendTitleRefSym As RenlevoControls.CheckBoxNC
    Friend WithEvents _checkLegendVSpaceRefSym As RenlevoControls.CheckBoxNC
    Friend WithEvents _checkLegendNewColRefSym As RenlevoControls.CheckBoxNC
    Friend WithEvents _panelNc140 As RenlevoControls.PanelNC
    Friend WithEvents _spinBoxNc02 As RenlevoControls.SpinBoxNC
    Friend WithEvents _label222 As RenlevoControls.LabelNC
    Friend WithEvents _checkSLabelCustomSize As RenlevoControls.CheckBoxNC
    Friend WithEvents _textRefSymbolLabel As RenlevoControls.TextBoxNC
    Friend WithEvents _label205 As RenlevoControls.LabelNC
    Friend WithEvents _checkSLabCustomLayout As RenlevoControls.CheckBoxNC
    Friend WithEvents _checkSLabCustomFont As RenlevoControls.CheckBoxNC
    Friend WithEvents _listBoxLegendExtraSymbols As System.Windows.Forms.CheckedListBox
    Friend WithEvents _headingUnderline62 As RenlevoControls.HeadingUnderline
    Friend WithEvents _headingLine16 As RenlevoControls.HeadingLine
    Friend WithEvents _tabButton18 As RenlevoControls.ButtonOrange
    Friend WithEvents _tabPage0 As System.Windows.Forms.TabPage
    Friend WithEvents _tabPanel18 As RenlevoControls.PanelLabelTop
    Friend WithEvents _panelNc25 As RenlevoControls.PanelNC
    Friend WithEvents _headingUnderline73 As RenlevoControls.HeadingUnderline
    Friend WithEvents _labelNc28 As RenlevoControls.LabelNC
    Friend WithEvents _panelGroupGap As RenlevoControls.PanelNC
    Friend WithEvents _panelNc14 As RenlevoControls.PanelNC
    Friend WithEvents _panelPlotGap As RenlevoControls.PanelNC
    Friend WithEvents _panelSubgroupGap As RenlevoControls.PanelNC
    Friend WithEvents _panelNc18 As RenlevoControls.PanelNC
    Friend WithEvents _panelNc22 As RenlevoControls.PanelNC
    Friend WithEvents _comboExYMin As RenlevoControls.ComboBoxNC
    Friend WithEvents _labelNc60 As RenlevoControls.LabelNC
    Friend WithEvents _comboExYMax As RenlevoControls.ComboBoxNC
    Friend WithEvents _labelNc35 As RenlevoControls.LabelNC
    Friend WithEvents _labelNc52 As RenlevoControls.LabelNC
    Friend WithEvents _radioExampleCustom As RenlevoControls.RadioButtonNC
    Friend WithEvents _radioExampleAuto As RenlevoControls.RadioButtonNC
    Friend WithEvents _headingUnderline9 As RenlevoControls.HeadingUnderline
    Friend WithEvents _panelNc24 As RenlevoControls.PanelNC
    Friend WithEvents _panelNc26 As RenlevoControls.PanelNC
    Friend WithEvents _labelNc30 As RenlevoControls.LabelNC
End Class
End Namespace
