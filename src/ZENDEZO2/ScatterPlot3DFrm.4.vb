Imports RenlevoControls

Namespace ZENDEZO
Partial Public NotInheritable Class ScatterPlot3DFrm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Because these fields are declared WithEvents, assigning a different control to one moves its
    ''' Handles-clause handlers from the old control to the new one. Setting a field to Nothing
    ''' leaves those handlers attached to no control.
    ''' </summary>
    Friend WithEvents label215 As LabelNC
    Friend WithEvents label221 As LabelNC
    Friend WithEvents spinSLabelSymbolSize As SpinBoxNC
    Friend WithEvents dropDownTLabelShowSymbols As ComboBoxNC
    Friend WithEvents label204 As LabelNC
    Friend WithEvents panelNc100 As PanelNC
    Friend WithEvents dropDownLegendLabelOrder As ComboBoxNC
    Friend WithEvents textBoxLegendSeparator As TextBoxNC
    Friend WithEvents label223 As LabelNC
    Friend WithEvents dropDownNumLegendColumns As ComboBoxNC
    Friend WithEvents label230 As LabelNC
    Friend WithEvents labelNc58 As LabelNC
    Friend WithEvents dropDownLegendEntryOrder As ComboBoxNC
    Friend WithEvents panelNc139 As PanelNC
    Friend WithEvents checkLegendShowTitle2 As CheckBoxNC
    Friend WithEvents panelNc101 As PanelNC
    Friend WithEvents btnLegend2Shift As ButtonNC
    Friend WithEvents comboLegend2 As ComboBoxNC
    Friend WithEvents btnLegend2Font As ButtonNC
    Friend WithEvents checkLegendShowTitle As CheckBoxNC
    Friend WithEvents checkLegendNewColTrend As CheckBoxNC
    Friend WithEvents panelNc142 As PanelNC
    Friend WithEvents spinTLabVSpace As SpinBoxNC
    Friend WithEvents checkLegendVSpaceTrend As CheckBoxNC
    Friend WithEvents panelNc143 As PanelNC
    Friend WithEvents spinVLabVSpace As SpinBoxNC
    Friend WithEvents checkLegendVSpaceValue As CheckBoxNC
    Friend WithEvents panelNc144 As PanelNC
    Friend WithEvents spinRLabVSpace As SpinBoxNC
    Friend WithEvents checkLegendVSpaceRefSym As CheckBoxNC
    Friend WithEvents label225 As LabelNC
    ''' <summary>
    ''' The CheckedListBox fields keep each item's ticked state apart from its selection, so code
    ''' reading them must use CheckedItems or CheckedIndices rather than SelectedItems. Their
    ''' ItemCheck event fires before the ticked state changes, so handlers must read the new state
    ''' from the event's NewValue.
    ''' </summary>
    Friend WithEvents listBoxTrendLines As System.Windows.Forms.CheckedListBox
    Friend WithEvents listBoxLegendExtraSymbols As System.Windows.Forms.CheckedListBox
    Friend WithEvents listBoxLegendExtraLines As System.Windows.Forms.CheckedListBox
    Friend WithEvents listBoxGroupLegend As System.Windows.Forms.CheckedListBox
    Friend WithEvents panelNc97 As PanelNC
    Friend WithEvents label177 As LabelNC
    Friend WithEvents listBoxExtraLines As System.Windows.Forms.CheckedListBox
    Friend WithEvents listBoxExtraSymbols As System.Windows.Forms.CheckedListBox
    Friend WithEvents listBoxComment As System.Windows.Forms.CheckedListBox
    Friend WithEvents panelNc114 As PanelNC
    Friend WithEvents btnLegendTitleLayoutTrend As ButtonNC
    Friend WithEvents btnLegendTitleFontTrend As ButtonNC
    Friend WithEvents textBoxLegendTitleTrend As TextBoxNC
    Friend WithEvents checkLegendTitleTrend As CheckBoxNC
    Friend WithEvents panelNc118 As PanelNC
    Friend WithEvents btnLegendTitleLayoutValue As ButtonNC
    Friend WithEvents btnLegendTitleFontValue As ButtonNC
    Friend WithEvents textBoxLegendTitleValue As TextBoxNC
    Friend WithEvents checkLegendTitleValue As CheckBoxNC
    Friend WithEvents panelNc130 As PanelNC
    Friend WithEvents btnLegendTitleLayoutRefSym As ButtonNC
    Friend WithEvents btnLegendTitleFontRefSym As ButtonNC
    Friend WithEvents textBoxLegendTitleRefSym As TextBoxNC

End Class
End Namespace
