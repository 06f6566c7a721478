' Declares, as fields of the form, the controls for one area of its settings: combo boxes,
' buttons, check boxes, spin boxes, text boxes, panels, labels, checked list boxes, a tab control
' with one tab page, and a Windows Forms timer. Nothing here creates, sizes or places them, so
' each field stays Nothing until it is assigned. Every field is declared WithEvents, so a handler
' bound with a Handles clause follows whatever object the field currently holds and is moved to
' the new object whenever the field is reassigned.
Namespace ZENDEZO
Partial Public NotInheritable Class ForestPlotFrm
    Inherits System.Windows.Forms.Form

#Region "Windows Form Designer generated code "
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
    ''' <summary>
    ''' This and the other checked list boxes keep a checked state for each item that is separate
    ''' from selection, so code reading them must use CheckedItems or CheckedIndices rather than the
    ''' selected item.
    ''' </summary>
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
    ''' <summary>
    ''' A Windows Forms timer raises Tick on the UI thread that owns the form, so a handler may
    ''' update these controls directly without Invoke; it raises nothing until it is enabled.
    ''' </summary>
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
    ''' <summary>
    ''' Declaring the tab page does not put it on the tab control above; it shows only once added to
    ''' that control's TabPages collection.
    ''' </summary>
    Friend WithEvents tabPage1Alt As System.Windows.Forms.TabPage
    Friend WithEvents panelNc45 As RenlevoControls.PanelNC
    Friend WithEvents headingUnderline21 As RenlevoControls.HeadingUnderline
#End Region
End Class
End Namespace
