Imports RenlevoControls

Namespace ZENDEZO
Partial Class BoxPlotFrm
    Inherits System.Windows.Forms.Form

    Friend WithEvents comboLegendUseSizeRefSym As ComboBoxNC
    Friend WithEvents label67 As LabelNC
    Friend WithEvents label215 As LabelNC
    Friend WithEvents label221 As LabelNC
    Friend WithEvents spinSLabelSymbolSize As SpinBoxNC
    Friend WithEvents label203 As LabelNC
    Friend WithEvents spinLegendMargSymText As SpinBoxNC
    Friend WithEvents comboNumLegendColumns As ComboBoxNC
    Friend WithEvents label230 As LabelNC
    Friend WithEvents label58 As LabelNC
    Friend WithEvents comboLegendEntryOrder As ComboBoxNC
    Friend WithEvents label231 As LabelNC
    Friend WithEvents panelNC139 As PanelNC
    Friend WithEvents checkLegendShowTitle2 As CheckBoxNC
    Friend WithEvents panelNC101 As PanelNC
    Friend WithEvents btnLegend2Shift As ButtonNC
    Friend WithEvents comboLegend2 As ComboBoxNC
    Friend WithEvents btnLegend2Font As ButtonNC
    Friend WithEvents checkLegendShowTitle As CheckBoxNC
    Friend WithEvents spinLegendMargBetweenRows As SpinBoxNC
    Friend WithEvents label174 As LabelNC
    Friend WithEvents listBoxLegendExtraLines As System.Windows.Forms.CheckedListBox
    Friend WithEvents label177 As LabelNC
    Friend WithEvents listBoxExtraLines As System.Windows.Forms.CheckedListBox
    Friend WithEvents listBoxExtraSymbols As System.Windows.Forms.CheckedListBox
    Friend WithEvents listBoxComment As System.Windows.Forms.CheckedListBox
    Friend WithEvents panelNC72 As PanelNC
    Friend WithEvents timer1 As System.Windows.Forms.Timer
    Friend WithEvents panelNC159 As PanelNC
    Friend WithEvents headingUnderline8 As HeadingUnderline
    Friend WithEvents label4b As LabelNC
    Friend WithEvents label5b As LabelNC
    Friend WithEvents label7 As LabelNC
    Friend WithEvents label8 As LabelNC
    Friend WithEvents label12 As LabelNC
    Friend WithEvents label26 As LabelNC
    Friend WithEvents label42 As LabelNC
    Friend WithEvents label45 As LabelNC
    Friend WithEvents label56 As LabelNC
    Friend WithEvents tabControlNC2 As TabControlNC
    Friend WithEvents tabPage1b As System.Windows.Forms.TabPage
    Friend WithEvents panel45 As PanelNC
    Friend WithEvents headingUnderline21 As HeadingUnderline
    Friend WithEvents tabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents label22 As LabelNC
    Friend WithEvents label43b As LabelNC
    Friend WithEvents label42b As LabelNC
    Friend WithEvents label24 As LabelNC
    Friend WithEvents label23 As LabelNC
    Friend WithEvents tabPage7b As System.Windows.Forms.TabPage
    Friend WithEvents btnExtendYAxis As ButtonNC
    Friend WithEvents btnExtendXAxis As ButtonNC
    Friend WithEvents panel4b As PanelNC
    Friend WithEvents headingUnderline2 As HeadingUnderline
    Friend WithEvents label13 As LabelNC
End Class
End Namespace
