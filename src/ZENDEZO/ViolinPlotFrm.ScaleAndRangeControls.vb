' Declares, for the violin plot form, the control fields for the Y scale and log settings, axis,
' line and crossing ranges, grids, legend and draw order lists, delete buttons and background
' options, with Friend access so code elsewhere in the assembly can reach them.
Imports RenlevoControls

Namespace ZENDEZO
Partial Public NotInheritable Class ViolinPlotFrm
	Inherits System.Windows.Forms.Form

	 ''' <summary>
	 ''' Because each field is WithEvents, any handler that names it in a Handles clause is attached
	 ''' to whatever control is assigned to that field, and it moves to a new control if the field
	 ''' is reassigned.
	 ''' </summary>
	 Friend WithEvents comboScaleY As ComboBoxNC
	 Friend WithEvents comboLogBaseY As ComboBoxNC
	 Friend WithEvents comboLogFormatY As ComboBoxNC
	 Friend WithEvents listBoxLegendEntryOrder As ListBoxNC
	 Friend WithEvents btnDeleteLine As ButtonNC
	 Friend WithEvents btnDeleteSymbol As ButtonNC
	 Friend WithEvents btnDeleteComment As ButtonNC
	 Friend WithEvents listBoxDrawOrder As ListBoxNC
	 Friend WithEvents comboYAxisMax As ComboBoxNC
	 Friend WithEvents comboYAxisMin As ComboBoxNC
	 Friend WithEvents comboXLineMax As ComboBoxNC
	 Friend WithEvents comboXLineMin As ComboBoxNC
	 Friend WithEvents comboYLineMax As ComboBoxNC
	 Friend WithEvents comboYLineMin As ComboBoxNC
	 Friend WithEvents comboYCrossesXLeft As ComboBoxNC
	 Friend WithEvents comboYCrossesXRight As ComboBoxNC
	 Friend WithEvents comboXCrossesYTop As ComboBoxNC
	 Friend WithEvents comboXCrossesYBottom As ComboBoxNC
	 Friend WithEvents comboXGrid2 As ComboBoxNC
	 Friend WithEvents comboYGrid2 As ComboBoxNC
	 Friend WithEvents comboYGrid1 As ComboBoxNC
	 Friend WithEvents comboXGrid1 As ComboBoxNC
	 Friend WithEvents checkBackgroundFrame As CheckBoxNC
	 ''' <summary>
	 ''' This is the only field of type SplitButton; its neighbours use the NC control types.
	 ''' </summary>
	 Friend WithEvents btnBackgroundFrame As SplitButton
	 Friend WithEvents checkBackgroundFill As CheckBoxNC
	 Friend WithEvents checkInteriorFill As CheckBoxNC
End Class
End Namespace
