' Declares the form's control fields for legend lists, legend titles, alternate tab pages and axis
' buttons, and holds no logic of its own. Each field is WithEvents, so any Handles clause in the
' class binds to whichever control the field currently holds, and assigning a new control moves
' those handlers to it.
Namespace ZENDEZO
Partial Public NotInheritable Class QCPlotFrm
	Inherits System.Windows.Forms.Form
	''' <summary>
	''' Each field starts as Nothing, so reading a member through it before a control is assigned
	''' throws a NullReferenceException.
	''' </summary>
	Friend WithEvents _listBoxLegendExtraSymbols As System.Windows.Forms.CheckedListBox

	Friend WithEvents _listBoxLegendExtraLines As System.Windows.Forms.CheckedListBox

	Friend WithEvents _listBoxGroupLegend As System.Windows.Forms.CheckedListBox


	Friend WithEvents _listExtraLines As System.Windows.Forms.CheckedListBox

	Friend WithEvents _listExtraSymbols As System.Windows.Forms.CheckedListBox

	Friend WithEvents _listBoxComment As System.Windows.Forms.CheckedListBox


	''' <summary>
	''' The Group, Trend, Value and RefSym legend titles each get the same four controls: a text
	''' box, a check box, a layout button and a font button.
	''' </summary>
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













	Friend WithEvents _tabPageAlt1 As System.Windows.Forms.TabPage



	Friend WithEvents _tabPageAlt2Two As System.Windows.Forms.TabPage






	Friend WithEvents _tabPageAlt7Two As System.Windows.Forms.TabPage


	''' <summary>
	''' These axis buttons come in X and Y pairs, and being Friend they are reachable from anywhere
	''' in the assembly.
	''' </summary>
	Friend WithEvents _btnNumberMajorTicksX As RenlevoControls.ButtonNC

	Friend WithEvents _btnNumberMajorTicksY As RenlevoControls.ButtonNC

	Friend WithEvents _btnExtendYAxis As RenlevoControls.ButtonNC

	Friend WithEvents _btnExtendXAxis As RenlevoControls.ButtonNC

End Class
End Namespace
