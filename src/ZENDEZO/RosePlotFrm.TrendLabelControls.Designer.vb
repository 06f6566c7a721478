Namespace ZENDEZO
Partial Class RosePlotFrm
    Inherits System.Windows.Forms.Form

    Friend WithEvents spinTLabelLengthI As RenlevoControls.SpinBoxNC
    Friend WithEvents panelNc89 As RenlevoControls.PanelNC
    Friend WithEvents spinTLabelWidthI As RenlevoControls.SpinBoxNC
    Friend WithEvents panelNc88 As RenlevoControls.PanelNC
    Friend WithEvents btnTLabelShiftI As RenlevoControls.ButtonNC
    Friend WithEvents panelNc87 As RenlevoControls.PanelNC
    Friend WithEvents btnTLabelFontI As RenlevoControls.ButtonNC
    Friend WithEvents comboTrendLineLabel As RenlevoControls.ComboBoxNC
    Friend WithEvents label185 As RenlevoControls.LabelNC
    Friend WithEvents checkTLabelCustomLength As RenlevoControls.CheckBoxNC
    Friend WithEvents checkTLabelCustomWidth As RenlevoControls.CheckBoxNC
    Friend WithEvents checkTLabelCustomLayout As RenlevoControls.CheckBoxNC
    Friend WithEvents checkTLabelCustomFont As RenlevoControls.CheckBoxNC
    Friend WithEvents headingUnderline52 As RenlevoControls.HeadingUnderline
    Friend WithEvents panel9 As RenlevoControls.PanelNC
    Friend WithEvents panelNc76 As RenlevoControls.PanelNC
    Friend WithEvents spinTLabelWidth As RenlevoControls.SpinBoxNC
    Friend WithEvents label187 As RenlevoControls.LabelNC
    Friend WithEvents spinTLabelLength As RenlevoControls.SpinBoxNC
    Friend WithEvents label178 As RenlevoControls.LabelNC
    Friend WithEvents labelNc40 As RenlevoControls.LabelNC
    Friend WithEvents dropDownTLabelWidthSource As RenlevoControls.ComboBoxNC
    Friend WithEvents headingUnderline56 As RenlevoControls.HeadingUnderline
    Friend WithEvents panel10 As RenlevoControls.PanelNC
    Friend WithEvents label191 As RenlevoControls.LabelNC
    Friend WithEvents dropDownTLabelColorSource As RenlevoControls.ComboBoxNC
    Friend WithEvents btnTLabelShift As RenlevoControls.ButtonNC
    Friend WithEvents btnTLabelFont As RenlevoControls.ButtonNC
    Friend WithEvents headingUnderline57 As RenlevoControls.HeadingUnderline
    Friend WithEvents tabPage5 As System.Windows.Forms.TabPage
    Friend WithEvents tabPage6 As System.Windows.Forms.TabPage
    Friend WithEvents panelNc82 As RenlevoControls.PanelNC
    Friend WithEvents panelNc98 As RenlevoControls.PanelNC
    Friend WithEvents panelNc99 As RenlevoControls.PanelNC
    Friend WithEvents panelNc130 As RenlevoControls.PanelNC
    Friend WithEvents btnLegendTitleLayoutRefSym As RenlevoControls.ButtonNC
    Friend WithEvents btnLegendTitleFontRefSym As RenlevoControls.ButtonNC
    Friend WithEvents textBoxLegendTitleRefSym As RenlevoControls.TextBoxNC
    Friend WithEvents checkLegendTitleRefSym As RenlevoControls.CheckBoxNC
    Friend WithEvents panelNc144 As RenlevoControls.PanelNC
    Friend WithEvents spinRLabVSpace As RenlevoControls.SpinBoxNC
    Friend WithEvents checkLegendVSpaceRefSym As RenlevoControls.CheckBoxNC
    Friend WithEvents checkLegendNewColRefSym As RenlevoControls.CheckBoxNC
    Friend WithEvents panelNc140 As RenlevoControls.PanelNC
    Friend WithEvents spinSLabelSize As RenlevoControls.SpinBoxNC
    Friend WithEvents label222 As RenlevoControls.LabelNC
    Friend WithEvents checkSLabelCustomSize As RenlevoControls.CheckBoxNC
    Friend WithEvents textBoxRefSymbolLabel As RenlevoControls.TextBoxNC
    Friend WithEvents panelNc102 As RenlevoControls.PanelNC
    Friend WithEvents btnSLabelShiftI As RenlevoControls.ButtonNC
    Friend WithEvents panelNc119 As RenlevoControls.PanelNC
    Friend WithEvents btnSLabelFontI As RenlevoControls.ButtonNC
    Friend WithEvents label205 As RenlevoControls.LabelNC
    Friend WithEvents checkSLabCustomLayout As RenlevoControls.CheckBoxNC
    Friend WithEvents checkSLabCustomFont As RenlevoControls.CheckBoxNC
End Class
End Namespace
