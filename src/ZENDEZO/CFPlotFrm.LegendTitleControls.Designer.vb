Namespace ZENDEZO
Partial Class CFPlotFrm
	Inherits System.Windows.Forms.Form

	Friend WithEvents _checkLegendVSpaceGroup As RenlevoControls.CheckBoxNC
	Friend WithEvents _spinTLabVSpace As RenlevoControls.SpinBoxNC
	Friend WithEvents _checkLegendVSpaceTrend As RenlevoControls.CheckBoxNC
	Friend WithEvents _spinVLabVSpace As RenlevoControls.SpinBoxNC
	Friend WithEvents _checkLegendVSpaceValue As RenlevoControls.CheckBoxNC
	Friend WithEvents _spinRLabVSpace As RenlevoControls.SpinBoxNC
	Friend WithEvents _checkLegendVSpaceRefSym As RenlevoControls.CheckBoxNC
	Friend WithEvents _spinLegendMargBetweenRows As RenlevoControls.SpinBoxNC
	Friend WithEvents _listBoxTrendLines As System.Windows.Forms.CheckedListBox
	Friend WithEvents _listBoxLegendExtraSymbols As System.Windows.Forms.CheckedListBox
	Friend WithEvents _listBoxLegendExtraLines As System.Windows.Forms.CheckedListBox
	Friend WithEvents _listBoxGroupLegend As System.Windows.Forms.CheckedListBox
	Friend WithEvents _listBoxExtraLines As System.Windows.Forms.CheckedListBox
	Friend WithEvents _listBoxExtraSymbols As System.Windows.Forms.CheckedListBox
	Friend WithEvents _listBoxComment As System.Windows.Forms.CheckedListBox
	Friend WithEvents _textBoxLegendTitleGroup As RenlevoControls.TextBoxNC
	Friend WithEvents _checkLegendTitleGroup As RenlevoControls.CheckBoxNC
	Friend WithEvents _btnLegendTitleLayoutGroup As RenlevoControls.ButtonNC
	Friend WithEvents _btnLegendTitleFontGroup As RenlevoControls.ButtonNC
	Friend WithEvents _btnLegendTitleLayoutTrend As RenlevoControls.ButtonNC
	Friend WithEvents _btnLegendTitleFontTrend As RenlevoControls.ButtonNC
	Friend WithEvents _textBoxLegendTitleTrend As RenlevoControls.TextBoxNC
	Friend WithEvents _checkLegendTitleTrend As RenlevoControls.CheckBoxNC
	Friend WithEvents _btnLegendTitleLayoutValue As RenlevoControls.ButtonNC
	Friend WithEvents _btnLegendTitleFontValue As RenlevoControls.ButtonNC
	Friend WithEvents _textBoxLegendTitleValue As RenlevoControls.TextBoxNC
	Friend WithEvents _checkLegendTitleValue As RenlevoControls.CheckBoxNC
	Friend WithEvents _btnLegendTitleLayoutRefSym As RenlevoControls.ButtonNC
	Friend WithEvents _btnLegendTitleFontRefSym As RenlevoControls.ButtonNC
	Friend WithEvents _textBoxLegendTitleRefSym As RenlevoControls.TextBoxNC
	Friend WithEvents _checkLegendTitleRefSym As RenlevoControls.CheckBoxNC
	Friend WithEvents _btnDataTicksBottom As RenlevoControls.ButtonNC
	Friend WithEvents _btnDataTicksRight As RenlevoControls.ButtonNC
	Friend WithEvents _btnDataRefLinesBottom As RenlevoControls.ButtonNC
End Class
End Namespace
