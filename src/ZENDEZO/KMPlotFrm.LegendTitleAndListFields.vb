'RENLEVO Class user dialog.
'Provides user with method to specify input options.
Imports RenlevoControls
Namespace ZENDEZO
Partial Public NotInheritable Class KMPlotFrm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Because these fields are declared WithEvents, any method of this class that names one of
    ''' them in a Handles clause is attached to whichever control the field holds; assigning a new
    ''' control moves those handlers to it, and assigning Nothing detaches them.
    ''' </summary>
    Friend WithEvents textBoxLegendSeparator As RenlevoControls.TextBoxNC
    Friend WithEvents dropDownNumLegendColumns As RenlevoControls.ComboBoxNC
    Friend WithEvents dropDownLegendEntryOrder As RenlevoControls.ComboBoxNC
    Friend WithEvents checkLegendNewColGroup As RenlevoControls.CheckBoxNC
    Friend WithEvents checkLegendShowTitle2 As RenlevoControls.CheckBoxNC
    Friend WithEvents btnLegend2Shift As RenlevoControls.ButtonNC
    Friend WithEvents comboLegend2 As RenlevoControls.ComboBoxNC
    Friend WithEvents btnLegend2Font As RenlevoControls.ButtonNC
    Friend WithEvents checkLegendShowTitle As RenlevoControls.CheckBoxNC
    Friend WithEvents checkLegendNewColTrend As RenlevoControls.CheckBoxNC
    Friend WithEvents spinGLabVSpace As RenlevoControls.SpinBoxNC
    Friend WithEvents checkLegendVSpaceGroup As RenlevoControls.CheckBoxNC
    Friend WithEvents spinTLabVSpace As RenlevoControls.SpinBoxNC
    Friend WithEvents checkLegendVSpaceTrend As RenlevoControls.CheckBoxNC
    Friend WithEvents spinVLabVSpace As RenlevoControls.SpinBoxNC
    Friend WithEvents checkLegendVSpaceValue As RenlevoControls.CheckBoxNC
    Friend WithEvents spinRLabVSpace As RenlevoControls.SpinBoxNC
    Friend WithEvents checkLegendVSpaceRefSym As RenlevoControls.CheckBoxNC
    Friend WithEvents spinLegendMargBetweenRows As RenlevoControls.SpinBoxNC
    ''' <summary>
    ''' Each CheckedListBox keeps an item list and a separate checked state per item, so code
    ''' reading the user's choices must use CheckedItems or CheckedIndices rather than Items.
    ''' </summary>
    Friend WithEvents listBoxTrendLines As System.Windows.Forms.CheckedListBox
    Friend WithEvents listBoxLegendExtraSymbols As System.Windows.Forms.CheckedListBox
    Friend WithEvents listBoxLegendExtraLines As System.Windows.Forms.CheckedListBox
    Friend WithEvents listBoxGroupLegend As System.Windows.Forms.CheckedListBox
    Friend WithEvents listBoxExtraLines As System.Windows.Forms.CheckedListBox
    Friend WithEvents listBoxExtraSymbols As System.Windows.Forms.CheckedListBox
    Friend WithEvents listBoxComment As System.Windows.Forms.CheckedListBox
    ''' <summary>
    ''' These fields are only declared here and hold Nothing until they are assigned, so any member
    ''' reaching them before then throws a NullReferenceException.
    ''' </summary>
    Friend WithEvents textBoxLegendTitleGroup As RenlevoControls.TextBoxNC
    Friend WithEvents checkLegendTitleGroup As RenlevoControls.CheckBoxNC
    Friend WithEvents btnLegendTitleLayoutGroup As RenlevoControls.ButtonNC
    Friend WithEvents btnLegendTitleFontGroup As RenlevoControls.ButtonNC
    Friend WithEvents btnLegendTitleLayoutTrend As RenlevoControls.ButtonNC
    Friend WithEvents btnLegendTitleFontTrend As RenlevoControls.ButtonNC
    Friend WithEvents textBoxLegendTitleTrend As RenlevoControls.TextBoxNC
    Friend WithEvents checkLegendTitleTrend As RenlevoControls.CheckBoxNC
    Friend WithEvents btnLegendTitleLayoutValue As RenlevoControls.ButtonNC
    Friend WithEvents btnLegendTitleFontValue As RenlevoControls.ButtonNC
    Friend WithEvents textBoxLegendTitleValue As RenlevoControls.TextBoxNC
    Friend WithEvents checkLegendTitleValue As RenlevoControls.CheckBoxNC
    Friend WithEvents btnLegendTitleLayoutRefSym As RenlevoControls.ButtonNC
    ''' <summary>
    ''' All fields are Friend, so code anywhere in the assembly can read or replace these controls,
    ''' and replacing one rewires its WithEvents handlers as described above.
    ''' </summary>
    Friend WithEvents btnLegendTitleFontRefSym As RenlevoControls.ButtonNC

End Class
End Namespace
