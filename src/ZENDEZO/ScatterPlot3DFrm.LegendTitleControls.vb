' Declares one part of a partial form: the Friend WithEvents fields for the form's legend and
' title controls, using control types from RenlevoControls and the WinForms CheckedListBox.
' Because the fields are WithEvents, any method with a Handles clause naming a field is attached
' to whatever control the field holds, and assigning a new control moves those handlers onto it.
Imports RenlevoControls

Namespace ZENDEZO
Partial Public NotInheritable Class ScatterPlot3DFrm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Each field is Nothing until it is assigned, and Handles-bound handlers for that field
    ''' receive no events until then.
    ''' </summary>
    Friend WithEvents spinSLabelSymbolSize As SpinBoxNC
    Friend WithEvents dropDownTLabelShowSymbols As ComboBoxNC
    Friend WithEvents dropDownLegendLabelOrder As ComboBoxNC
    Friend WithEvents textBoxLegendSeparator As TextBoxNC
    Friend WithEvents dropDownNumLegendColumns As ComboBoxNC
    Friend WithEvents dropDownLegendEntryOrder As ComboBoxNC
    Friend WithEvents checkLegendShowTitle2 As CheckBoxNC
    Friend WithEvents btnLegend2Shift As ButtonNC
    Friend WithEvents comboLegend2 As ComboBoxNC
    Friend WithEvents btnLegend2Font As ButtonNC
    Friend WithEvents checkLegendShowTitle As CheckBoxNC
    Friend WithEvents checkLegendNewColTrend As CheckBoxNC
    Friend WithEvents spinTLabVSpace As SpinBoxNC
    Friend WithEvents checkLegendVSpaceTrend As CheckBoxNC
    Friend WithEvents spinVLabVSpace As SpinBoxNC
    Friend WithEvents checkLegendVSpaceValue As CheckBoxNC
    Friend WithEvents spinRLabVSpace As SpinBoxNC
    Friend WithEvents checkLegendVSpaceRefSym As CheckBoxNC
    ''' <summary>
    ''' Each CheckedListBox item has its own check state, read through CheckedItems or
    ''' GetItemChecked, separate from which item is selected.
    ''' </summary>
    Friend WithEvents listBoxTrendLines As System.Windows.Forms.CheckedListBox
    Friend WithEvents listBoxLegendExtraSymbols As System.Windows.Forms.CheckedListBox
    Friend WithEvents listBoxLegendExtraLines As System.Windows.Forms.CheckedListBox
    Friend WithEvents listBoxGroupLegend As System.Windows.Forms.CheckedListBox
    Friend WithEvents listBoxExtraLines As System.Windows.Forms.CheckedListBox
    Friend WithEvents listBoxExtraSymbols As System.Windows.Forms.CheckedListBox
    Friend WithEvents listBoxComment As System.Windows.Forms.CheckedListBox
    ''' <summary>
    ''' From here the fields repeat in sets sharing a suffix (Trend, Value, RefSym), each with a
    ''' layout button, a font button and a text box.
    ''' </summary>
    Friend WithEvents btnLegendTitleLayoutTrend As ButtonNC
    Friend WithEvents btnLegendTitleFontTrend As ButtonNC
    Friend WithEvents textBoxLegendTitleTrend As TextBoxNC
    Friend WithEvents checkLegendTitleTrend As CheckBoxNC
    Friend WithEvents btnLegendTitleLayoutValue As ButtonNC
    Friend WithEvents btnLegendTitleFontValue As ButtonNC
    Friend WithEvents textBoxLegendTitleValue As TextBoxNC
    Friend WithEvents checkLegendTitleValue As CheckBoxNC
    Friend WithEvents btnLegendTitleLayoutRefSym As ButtonNC
    Friend WithEvents btnLegendTitleFontRefSym As ButtonNC
    Friend WithEvents textBoxLegendTitleRefSym As TextBoxNC

End Class
End Namespace
