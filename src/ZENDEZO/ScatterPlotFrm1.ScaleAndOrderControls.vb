' Declares, as Friend WithEvents fields of a partial form, the controls for Y-axis scale and log
' settings, legend and draw ordering, deletion buttons, axis and line limits, axis crossings and
' second grids. Because each field is WithEvents, any method of the class can attach to its events
' with a Handles clause, and assigning a new control to a field moves those handlers onto it. Each
' field holds Nothing until assigned, so no handler runs before then.
Namespace ZENDEZO
Partial Public NotInheritable Class ScatterPlotFrm1
	Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

	''' <summary>
	''' Y-axis scale, logarithm base and log number format are three separate drop-downs, so each
	''' selection raises its own events.
	''' </summary>
	Friend WithEvents dropDownScaleY As RenlevoControls.ComboBoxNC
	Friend WithEvents dropDownLogBaseY As RenlevoControls.ComboBoxNC
	Friend WithEvents dropDownLogFormatY As RenlevoControls.ComboBoxNC
	Friend WithEvents btnNumberMinorTicksY As RenlevoControls.ButtonNC
	''' <summary>
	''' Legend order and legend entry order each have their own down/up button pair, but only entry
	''' order has a list box here.
	''' </summary>
	Friend WithEvents btnLegendOrderDown As RenlevoControls.ButtonNC
	Friend WithEvents btnLegendOrderUp As RenlevoControls.ButtonNC
	Friend WithEvents btnLegendEntryOrderDown As RenlevoControls.ButtonNC
	Friend WithEvents btnLegendEntryOrderUp As RenlevoControls.ButtonNC
	Friend WithEvents listBoxLegendEntryOrder As RenlevoControls.ListBoxNC
	Friend WithEvents btnDeleteLine As RenlevoControls.ButtonNC
	Friend WithEvents btnDeleteSymbol As RenlevoControls.ButtonNC
	Friend WithEvents btnDeleteComment As RenlevoControls.ButtonNC
	''' <summary>
	''' Draw order has four move buttons (down, up, last, first) around one list box.
	''' </summary>
	Friend WithEvents btnPaintDown As RenlevoControls.ButtonNC
	Friend WithEvents btnPaintUp As RenlevoControls.ButtonNC
	Friend WithEvents listBoxDrawOrder As RenlevoControls.ListBoxNC
	Friend WithEvents btnPaintLast As RenlevoControls.ButtonNC
	Friend WithEvents btnPaintFirst As RenlevoControls.ButtonNC
	''' <summary>
	''' Minimum and maximum for each axis are separate controls, so each raises its own events.
	''' </summary>
	Friend WithEvents comboXAxisMax As RenlevoControls.ComboBoxNC
	Friend WithEvents comboXAxisMin As RenlevoControls.ComboBoxNC
	Friend WithEvents comboYAxisMax As RenlevoControls.ComboBoxNC
	Friend WithEvents comboYAxisMin As RenlevoControls.ComboBoxNC
	Friend WithEvents comboXLineMax As RenlevoControls.ComboBoxNC
	Friend WithEvents comboXLineMin As RenlevoControls.ComboBoxNC
	Friend WithEvents comboYLineMax As RenlevoControls.ComboBoxNC
	Friend WithEvents comboYLineMin As RenlevoControls.ComboBoxNC
	''' <summary>
	''' Left and right crossings of Y, and top and bottom crossings of X, are independent controls.
	''' </summary>
	Friend WithEvents comboYCrossesXLeft As RenlevoControls.ComboBoxNC
	Friend WithEvents comboYCrossesXRight As RenlevoControls.ComboBoxNC
	Friend WithEvents comboXCrossesYTop As RenlevoControls.ComboBoxNC
	Friend WithEvents comboXCrossesYBottom As RenlevoControls.ComboBoxNC
	''' <summary>
	''' Second-grid settings use one drop-down per axis.
	''' </summary>
	Friend WithEvents comboXGrid2 As RenlevoControls.ComboBoxNC
	Friend WithEvents comboYGrid2 As RenlevoControls.ComboBoxNC

#End Region
End Class
End Namespace
