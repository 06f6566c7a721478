' Declares controls of the form as Friend WithEvents fields, with no logic of their own. There are
' seven line kinds, and each has a plain check box and split button plus a matching Fill pair,
' followed by label, symbol-size and example-range controls. Because the fields are WithEvents,
' any method of the class can attach to their events with a Handles clause. Option Strict Off
' allows late binding and implicit narrowing conversions in this file.
Option Strict Off
Option Explicit On

Imports RENLEVO
Imports System.Math
Imports RENLEVO.Functions
Imports RENLEVO.DirectoryUtils
Imports VB = Microsoft.VisualBasic
Imports System.Drawing.Printing
Imports System.IO.File
Imports RENLEVO.ChartUtils
Imports RENLEVO.Analysis
Imports RENLEVO.PanelUtils
Imports RENLEVO.HelperUtils
Imports RENLEVO.DialogUtils
Imports RENLEVO.ControlUtils
Imports RENLEVO.ReportUtils
Imports RENLEVO.DataGridUtils
Namespace ZENDEZO
Partial Public NotInheritable Class QCPlotFrm
	Inherits System.Windows.Forms.Form

	Friend WithEvents spinMeanLineFillTransparency As RenlevoControls.SpinBoxNC
	''' <summary>
	''' The seven Fill split buttons follow the same line order as the seven plain split buttons
	''' below.
	''' </summary>
	Friend WithEvents btnZoneCLinesFill As RenlevoControls.SplitButton
	Friend WithEvents btnZoneBLinesFill As RenlevoControls.SplitButton
	Friend WithEvents btnZoneALinesFill As RenlevoControls.SplitButton
	Friend WithEvents btnTrendLineFill As RenlevoControls.SplitButton
	Friend WithEvents btnSecondaryLimitLinesFill As RenlevoControls.SplitButton
	Friend WithEvents btnPrimaryLimitLinesFill As RenlevoControls.SplitButton
	Friend WithEvents btnMeanLineFill As RenlevoControls.SplitButton
	Friend WithEvents btnZoneCLines As RenlevoControls.SplitButton
	Friend WithEvents btnZoneBLines As RenlevoControls.SplitButton
	Friend WithEvents btnZoneALines As RenlevoControls.SplitButton
	Friend WithEvents btnTrendLine As RenlevoControls.SplitButton
	Friend WithEvents btnSecondaryLimitLines As RenlevoControls.SplitButton
	Friend WithEvents btnPrimaryLimitLines As RenlevoControls.SplitButton
	''' <summary>
	''' The mean line's format button is named Means, while its Fill button above is named Mean, so
	''' a search on one spelling misses the other.
	''' </summary>
	Friend WithEvents btnMeansLineFormat As RenlevoControls.SplitButton
	''' <summary>
	''' Check boxes come in pairs for each line kind, Fill first and then plain, with the mean pair
	''' placed before the trend pair.
	''' </summary>
	Friend WithEvents checkZoneCLinesFill As RenlevoControls.CheckBoxNC
	Friend WithEvents checkZoneCLines As RenlevoControls.CheckBoxNC
	Friend WithEvents checkZoneBLinesFill As RenlevoControls.CheckBoxNC
	Friend WithEvents checkZoneBLines As RenlevoControls.CheckBoxNC
	Friend WithEvents checkZoneALinesFill As RenlevoControls.CheckBoxNC
	Friend WithEvents checkZoneALines As RenlevoControls.CheckBoxNC
	Friend WithEvents checkMeansLineFill As RenlevoControls.CheckBoxNC
	Friend WithEvents checkMeansLine As RenlevoControls.CheckBoxNC
	Friend WithEvents checkTrendLineFill As RenlevoControls.CheckBoxNC
	Friend WithEvents checkTrendLine As RenlevoControls.CheckBoxNC
	Friend WithEvents checkSecondaryLimitLinesFill As RenlevoControls.CheckBoxNC
	Friend WithEvents checkSecondaryLimitLines As RenlevoControls.CheckBoxNC
	Friend WithEvents checkPrimaryLimitLinesFill As RenlevoControls.CheckBoxNC
	Friend WithEvents checkPrimaryLimitLines As RenlevoControls.CheckBoxNC
	''' <summary>
	''' These two spin boxes differ only by the trailing I, so handlers must use the exact name.
	''' </summary>
	Friend WithEvents spinGLabelSymbolSizeI As RenlevoControls.SpinBoxNC
	Friend WithEvents checkGLabelCustomSize As RenlevoControls.CheckBoxNC
	Friend WithEvents spinGLabelSymbolSize As RenlevoControls.SpinBoxNC
	''' <summary>
	''' The example-range combos are declared Y first, and the X pair is listed Max before Min.
	''' </summary>
	Friend WithEvents comboExYMin As RenlevoControls.ComboBoxNC
	Friend WithEvents comboExYMax As RenlevoControls.ComboBoxNC
	Friend WithEvents comboExXMax As RenlevoControls.ComboBoxNC
	Friend WithEvents comboExXMin As RenlevoControls.ComboBoxNC
	Friend WithEvents radioExampleCustom As RenlevoControls.RadioButtonNC
	Friend WithEvents radioExampleAuto As RenlevoControls.RadioButtonNC
	Friend WithEvents checkLabelRuns As RenlevoControls.CheckBoxNC
	Friend WithEvents checkLabelOutsideLimits As RenlevoControls.CheckBoxNC
	Friend WithEvents btnDataLabelLayout As RenlevoControls.ButtonNC
	Friend WithEvents btnDataLabelFont As RenlevoControls.ButtonNC

End Class
End Namespace
