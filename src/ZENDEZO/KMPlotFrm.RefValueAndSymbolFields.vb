Namespace ZENDEZO
Partial Public NotInheritable Class KMPlotFrm
	Inherits System.Windows.Forms.Form
	''' <summary>
	''' WithEvents lets methods elsewhere in this class bind to these controls through Handles
	''' clauses. Assigning a new control to one of these fields detaches those handlers from the old
	''' control and attaches them to the new one.
	''' </summary>
	''' <summary>
	''' Friend makes each control reachable from any code in the same assembly. Renaming a field
	''' breaks those references and any Handles clause that names it.
	''' </summary>
	Friend WithEvents btnFailureSymbolsFormat As RenlevoControls.ButtonNC
	Friend WithEvents panelSymbols As RenlevoControls.PanelNC
	Friend WithEvents btnMainLineFillFormat As RenlevoControls.ButtonNC
	Friend WithEvents btnMainClLineFillFormat As RenlevoControls.ButtonNC
	Friend WithEvents checkMainClLineFill As RenlevoControls.CheckBoxNC
	Friend WithEvents btnCensorSymbolsFormat As RenlevoControls.ButtonNC
	Friend WithEvents spinCensorSymShift As RenlevoControls.SpinBoxNC
	Friend WithEvents spinFailureSymShift As RenlevoControls.SpinBoxNC
	Friend WithEvents btnYRefValsLabelShift As RenlevoControls.ButtonNC
	Friend WithEvents btnYRefValsLabelFont As RenlevoControls.ButtonNC
	Friend WithEvents checkXRefValsLabel As RenlevoControls.CheckBoxNC
	Friend WithEvents btnXRefValsLabelShift As RenlevoControls.ButtonNC
	Friend WithEvents btnXRefValsLabelFont As RenlevoControls.ButtonNC
	Friend WithEvents checkYRefValsLabel As RenlevoControls.CheckBoxNC
	Friend WithEvents comboXRefVals As RenlevoControls.ComboBoxNC
	Friend WithEvents comboYRefVals As RenlevoControls.ComboBoxNC
	Friend WithEvents btnYRefValsCustomFont As RenlevoControls.ButtonNC
	Friend WithEvents textBoxYRefValsCustomLabel As RenlevoControls.TextBoxNC
	Friend WithEvents checkYRefValsCustomLabel As RenlevoControls.CheckBoxNC
	Friend WithEvents checkYRefValsCustomLayout As RenlevoControls.CheckBoxNC
	Friend WithEvents checkYRefValsCustomFont As RenlevoControls.CheckBoxNC
	''' <summary>
	''' This is a plain Windows Forms CheckedListBox rather than a RenlevoControls type, so its
	''' checked groups come through the standard CheckedItems and CheckedIndices members.
	''' </summary>
	Friend WithEvents listBoxYRefValsGroups As System.Windows.Forms.CheckedListBox
	Friend WithEvents btnYRefValsCustomLayout As RenlevoControls.ButtonNC
	Friend WithEvents btnXRefValsCustomLayout As RenlevoControls.ButtonNC
	Friend WithEvents btnXRefValsCustomFont As RenlevoControls.ButtonNC
	Friend WithEvents textBoxXRefValsCustomLabel As RenlevoControls.TextBoxNC
	Friend WithEvents checkXRefValsCustomLabel As RenlevoControls.CheckBoxNC
	Friend WithEvents checkXRefValsCustomLayout As RenlevoControls.CheckBoxNC
	Friend WithEvents checkXRefValsCustomFont As RenlevoControls.CheckBoxNC
	Friend WithEvents listBoxXRefValsGroups As System.Windows.Forms.CheckedListBox
	Friend WithEvents tabPage4Alt As System.Windows.Forms.TabPage
	Friend WithEvents tabPanel3 As RenlevoControls.PanelLabelTop
	Friend WithEvents spinGLabelLineWidth As RenlevoControls.SpinBoxNC
	Friend WithEvents spinGLabelLineWidthI As RenlevoControls.SpinBoxNC
	Friend WithEvents checkGLabelCustomLineWidth As RenlevoControls.CheckBoxNC
	Friend WithEvents spinGLabelLineLengthI As RenlevoControls.SpinBoxNC
	Friend WithEvents checkGLabelCustomLineLength As RenlevoControls.CheckBoxNC
	Friend WithEvents dropDownLegendLineSymSource As RenlevoControls.ComboBoxNC
End Class
End Namespace
