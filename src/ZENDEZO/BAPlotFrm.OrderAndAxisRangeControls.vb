' Declares, as fields of the form, the controls for Y-axis scale and logarithm choices, legend and
' entry ordering, deletion, paint order, and axis, line and crossing ranges. Each field is
' WithEvents, so a class method marked Handles with one of them receives its events, and assigning
' a new control to the field moves those handlers to it. Option Strict Off allows late binding and
' implicit narrowing conversions in this part.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports System.Math
Imports RenlevoControls

Namespace ZENDEZO
Partial Public NotInheritable Class BAPlotFrm
    Inherits Form

    ''' <summary>
    ''' Nothing here creates these controls, so each field stays Nothing until a control is assigned
    ''' to it.
    ''' </summary>
    Friend WithEvents _dropDownScaleY As RenlevoControls.ComboBoxNC
    Friend WithEvents _dropDownLogBaseY As RenlevoControls.ComboBoxNC
    Friend WithEvents _dropDownLogFormatY As RenlevoControls.ComboBoxNC
    Friend WithEvents _btnNumberMinorTicksY As RenlevoControls.ButtonNC
    Friend WithEvents _btnLegendOrderDown As RenlevoControls.ButtonNC
    Friend WithEvents _btnLegendOrderUp As RenlevoControls.ButtonNC
    Friend WithEvents _btnLegendEntryOrderDown As RenlevoControls.ButtonNC
    Friend WithEvents _btnLegendEntryOrderUp As RenlevoControls.ButtonNC
    Friend WithEvents _listBoxLegendEntryOrder As RenlevoControls.ListBoxNC
    Friend WithEvents _btnDeleteLine As RenlevoControls.ButtonNC
    Friend WithEvents _btnDeleteSymbol As RenlevoControls.ButtonNC
    Friend WithEvents _btnDeleteComment As RenlevoControls.ButtonNC
    Friend WithEvents _btnPaintDown As RenlevoControls.ButtonNC
    Friend WithEvents _btnPaintUp As RenlevoControls.ButtonNC
    Friend WithEvents _listBoxDrawOrder As RenlevoControls.ListBoxNC
    Friend WithEvents _btnPaintLast As RenlevoControls.ButtonNC
    Friend WithEvents _btnPaintFirst As RenlevoControls.ButtonNC
    ''' <summary>
    ''' The axis limits, line limits and crossing positions each use one combo box per bound or
    ''' edge, rather than a shared control.
    ''' </summary>
    Friend WithEvents _comboXAxisMax As RenlevoControls.ComboBoxNC
    Friend WithEvents _comboXAxisMin As RenlevoControls.ComboBoxNC
    Friend WithEvents _comboYAxisMax As RenlevoControls.ComboBoxNC
    Friend WithEvents _comboYAxisMin As RenlevoControls.ComboBoxNC
    Friend WithEvents _comboXLineMax As RenlevoControls.ComboBoxNC
    Friend WithEvents _comboXLineMin As RenlevoControls.ComboBoxNC
    Friend WithEvents _comboYLineMax As RenlevoControls.ComboBoxNC
    Friend WithEvents _comboYLineMin As RenlevoControls.ComboBoxNC
    Friend WithEvents _comboYCrossesXLeft As RenlevoControls.ComboBoxNC
    Friend WithEvents _comboYCrossesXRight As RenlevoControls.ComboBoxNC
    Friend WithEvents _comboXCrossesYTop As RenlevoControls.ComboBoxNC
    Friend WithEvents _comboXCrossesYBottom As RenlevoControls.ComboBoxNC
    Friend WithEvents _comboXGrid2 As RenlevoControls.ComboBoxNC
End Class
End Namespace
