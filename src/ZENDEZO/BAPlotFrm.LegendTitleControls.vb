' Declares the form's controls for legend entry order, legend column breaks, row spacing, legend
' titles and several checked item lists, as fields of a partial form class. Declaring them
' WithEvents lets methods of the class bind to their events with Handles clauses, and assigning a
' new control to a field moves those handlers onto it. Each field starts as Nothing, so code that
' uses it must run after a control has been assigned.
Namespace ZENDEZO
Partial Public NotInheritable Class BAPlotFrm
	Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

	Friend WithEvents dropDownLegendEntryOrder As RenlevoControls.ComboBoxNC
	Friend WithEvents checkLegendNewColGroup As RenlevoControls.CheckBoxNC
	Friend WithEvents checkLegendShowTitle2 As RenlevoControls.CheckBoxNC
	Friend WithEvents btnLegend2Shift As RenlevoControls.ButtonNC
	Friend WithEvents comboLegend2 As RenlevoControls.ComboBoxNC
	Friend WithEvents btnLegend2Font As RenlevoControls.ButtonNC
	Friend WithEvents checkLegendShowTitle As RenlevoControls.CheckBoxNC
	Friend WithEvents checkLegendNewColTrend As RenlevoControls.CheckBoxNC
	''' <summary>
	''' Vertical spacing is set through spin box and check box pairs, one pair per legend category;
	''' the spin value and the check state are separate fields, so reading one says nothing about
	''' the other.
	''' </summary>
	Friend WithEvents spinGLabVSpace As RenlevoControls.SpinBoxNC
	Friend WithEvents checkLegendVSpaceGroup As RenlevoControls.CheckBoxNC
	Friend WithEvents spinTLabVSpace As RenlevoControls.SpinBoxNC
	Friend WithEvents checkLegendVSpaceTrend As RenlevoControls.CheckBoxNC
	Friend WithEvents spinVLabVSpace As RenlevoControls.SpinBoxNC
	Friend WithEvents checkLegendVSpaceValue As RenlevoControls.CheckBoxNC
	Friend WithEvents spinRLabVSpace As RenlevoControls.SpinBoxNC
	Friend WithEvents checkLegendVSpaceRefSym As RenlevoControls.CheckBoxNC
	''' <summary>
	''' This single spin box sets the gap between legend rows and stands apart from the per-category
	''' spacing pairs above.
	''' </summary>
	Friend WithEvents spinLegendMargBetweenRows As RenlevoControls.SpinBoxNC
	''' <summary>
	''' These lists use the standard CheckedListBox, where ticking an item is separate from
	''' selecting it. Code that wants the ticked entries must read CheckedItems or CheckedIndices,
	''' because SelectedItems only reflects the highlighted row.
	''' </summary>
	Friend WithEvents listBoxTrendLines As System.Windows.Forms.CheckedListBox
	Friend WithEvents listBoxLegendExtraSymbols As System.Windows.Forms.CheckedListBox
	Friend WithEvents listBoxLegendExtraLines As System.Windows.Forms.CheckedListBox
	Friend WithEvents listBoxGroupLegend As System.Windows.Forms.CheckedListBox
	''' <summary>
	''' The same checked-versus-selected rule applies to these three lists as to the legend lists
	''' above.
	''' </summary>
	Friend WithEvents listBoxExtraLines As System.Windows.Forms.CheckedListBox
	Friend WithEvents listBoxExtraSymbols As System.Windows.Forms.CheckedListBox
	Friend WithEvents listBoxComment As System.Windows.Forms.CheckedListBox
	''' <summary>
	''' Each legend title set holds a text box, a check box, a layout button and a font button, and
	''' the sets below keep that order.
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
	''' <summary>
	''' This button shares the ButtonNC type of the other title layout buttons, so one method can
	''' handle several of them through a Handles clause that lists multiple events.
	''' </summary>
	Friend WithEvents btnLegendTitleLayoutRefSym As RenlevoControls.ButtonNC

#End Region

End Class
End Namespace
