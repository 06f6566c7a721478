' Declares, for one part of the partial ForestPlotFrm form, the Friend WithEvents fields for the
' controls that connect means, extend from a value, place and format data labels, choose between
' dot plot and bar chart, and set error-bar fill and border. The fields are only declared here, so
' each stays Nothing until a control is assigned, and using a member of one before then throws a
' NullReferenceException.
Namespace ZENDEZO
Partial Public NotInheritable Class ForestPlotFrm
	Inherits System.Windows.Forms.Form

	''' <summary>
	''' Every field here is declared WithEvents, so a method with a Handles clause on it is bound to
	''' whatever control the field currently holds. Assigning a new control moves those handlers to
	''' it, and setting the field to Nothing detaches them.
	''' </summary>
	Friend WithEvents panelNc192 As RenlevoControls.PanelNC
	''' <summary>
	''' The numeric suffixes on the heading and panel fields are not contiguous, so they say nothing
	''' about how many headings exist or in what order they appear.
	''' </summary>
	Friend WithEvents headingUnderline47 As RenlevoControls.HeadingUnderline
	Friend WithEvents headingLine14 As RenlevoControls.HeadingLine
	Friend WithEvents headingLine13 As RenlevoControls.HeadingLine
	Friend WithEvents headingLine12 As RenlevoControls.HeadingLine
	Friend WithEvents headingLine15 As RenlevoControls.HeadingLine
	Friend WithEvents headingLine10 As RenlevoControls.HeadingLine
	Friend WithEvents panelNc12 As RenlevoControls.PanelNC
	Friend WithEvents headingUnderline48 As RenlevoControls.HeadingUnderline
	''' <summary>
	''' These controls are Friend, so any code in the same assembly can reach them directly.
	''' Renaming or removing one can break callers outside this file.
	''' </summary>
	Friend WithEvents checkConnectWithinMeans As RenlevoControls.CheckBoxNC
	''' <summary>
	''' Visual Basic identifiers are case-insensitive, so panelNC123 differs from the panelNc fields
	''' only by its digits, and a new field spelled panelNc123 would clash with it.
	''' </summary>
	Friend WithEvents panelNC123 As RenlevoControls.PanelNC
	Friend WithEvents btnConnectWithinMeans As RenlevoControls.ButtonNC
	Friend WithEvents panelNc122 As RenlevoControls.PanelNC
	''' <summary>
	''' Changing a field's declared type, for example from SplitButton to ButtonNC, changes which
	''' events a Handles clause on that field can name.
	''' </summary>
	Friend WithEvents btnConnectMeans As RenlevoControls.SplitButton
	Friend WithEvents btnConnectBetweenMeans As RenlevoControls.ButtonNC
	Friend WithEvents checkConnectBetweenMeans As RenlevoControls.CheckBoxNC
	Friend WithEvents panelNc22 As RenlevoControls.PanelNC
	Friend WithEvents btnExtendValueFormat As RenlevoControls.SplitButton
	Friend WithEvents comboExtendFromValue As RenlevoControls.ComboBoxNC
	Friend WithEvents panelNc52 As RenlevoControls.PanelNC
	Friend WithEvents headingUnderline1 As RenlevoControls.HeadingUnderline
	Friend WithEvents panelNc56 As RenlevoControls.PanelNC
	Friend WithEvents panelNc57 As RenlevoControls.PanelNC
	Friend WithEvents labelNc18 As RenlevoControls.LabelNC
	Friend WithEvents comboDataLabelPosition As RenlevoControls.ComboBoxNC
	Friend WithEvents btnDataLabelLayout As RenlevoControls.ButtonNC
	Friend WithEvents btnDataLabelFont As RenlevoControls.ButtonNC
	Friend WithEvents checkDataLabels As RenlevoControls.CheckBoxNC
	Friend WithEvents headingUnderline3 As RenlevoControls.HeadingUnderline
	Friend WithEvents panelDotPlot As RenlevoControls.PanelNC
	Friend WithEvents btnRightRefLabFormat As RenlevoControls.ButtonNC
	Friend WithEvents btnLeftRefLabFormat As RenlevoControls.ButtonNC
	Friend WithEvents btnDataLabelFormat As RenlevoControls.ButtonNC
	''' <summary>
	''' Each sample-size and variation limit is a separate ComboBoxNC field, and these declarations
	''' do not tie a Min field to its Max partner, so any ordering between them is kept only by the
	''' code that reads them.
	''' </summary>
	Friend WithEvents comboSampleSizeMax As RenlevoControls.ComboBoxNC
	Friend WithEvents comboSampleSizeMin As RenlevoControls.ComboBoxNC
	Friend WithEvents labelNc37 As RenlevoControls.LabelNC
	Friend WithEvents labelNc32 As RenlevoControls.LabelNC
	Friend WithEvents comboVariationMax As RenlevoControls.ComboBoxNC
	Friend WithEvents comboVariationMin As RenlevoControls.ComboBoxNC
	Friend WithEvents checkAverageLine As RenlevoControls.CheckBoxNC
	Friend WithEvents checkAverageSymbol As RenlevoControls.CheckBoxNC
	Friend WithEvents panelNc208 As RenlevoControls.PanelNC
	''' <summary>
	''' Declaring radioDotPlot and radioBarChart next to panelDotPlot and panelBarChart does not
	''' link a radio button to a panel.
	''' </summary>
	Friend WithEvents radioDotPlot As RenlevoControls.RadioButtonNC
	Friend WithEvents radioBarChart As RenlevoControls.RadioButtonNC
	Friend WithEvents btnAverageSym As RenlevoControls.SplitButton
	Friend WithEvents btnAverageLine As RenlevoControls.SplitButton
	Friend WithEvents checkStack As RenlevoControls.CheckBoxNC
	Friend WithEvents panelBarChart As RenlevoControls.PanelNC
	Friend WithEvents panelNc206 As RenlevoControls.PanelNC
	Friend WithEvents btnErrorBarFill As RenlevoControls.ButtonNC
	Friend WithEvents panelNc207 As RenlevoControls.PanelNC
	Friend WithEvents btnErrorBarBorder As RenlevoControls.ButtonNC
	Friend WithEvents checkErrorBarFill As RenlevoControls.CheckBoxNC
End Class
End Namespace
