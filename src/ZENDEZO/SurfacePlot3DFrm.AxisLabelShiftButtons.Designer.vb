Option Strict Off
Option Explicit On

Namespace ZENDEZO
Partial Public NotInheritable Class SurfacePlot3DFrm
	Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
	Friend WithEvents xBackTickLabelsCheckBox As RenlevoControls.CheckBoxNC
	Friend WithEvents xFrontMajorTicksCheckBox As RenlevoControls.CheckBoxNC
	Friend WithEvents xBackMajorTicksCheckBox As RenlevoControls.CheckBoxNC
	Friend WithEvents xFrontMinorTicksCheckBox As RenlevoControls.CheckBoxNC
	Friend WithEvents xBackMinorTicksCheckBox As RenlevoControls.CheckBoxNC
	Friend WithEvents xBackLabelCheckBox As RenlevoControls.CheckBoxNC
	Friend WithEvents yFrontAxisLineSplitButton As RenlevoControls.SplitButton
	Friend WithEvents xFrontAxisLineSplitButton As RenlevoControls.SplitButton
	Friend WithEvents gridMinorVSplitButton As RenlevoControls.SplitButton
	Friend WithEvents gridMajorVSplitButton As RenlevoControls.SplitButton
	Friend WithEvents gridMinorHSplitButton As RenlevoControls.SplitButton
	Friend WithEvents gridMajorHSplitButton As RenlevoControls.SplitButton
	Friend WithEvents xBackLabelShiftButton As RenlevoControls.ButtonNC
	Friend WithEvents yFrontLabelShiftButton As RenlevoControls.ButtonNC
	Friend WithEvents titleBottom2ShiftButton As RenlevoControls.ButtonNC
	Friend WithEvents titleTop1ShiftButton As RenlevoControls.ButtonNC
	Friend WithEvents titleBottom1ShiftButton As RenlevoControls.ButtonNC
	Friend WithEvents titleTop2ShiftButton As RenlevoControls.ButtonNC
	Friend WithEvents yFrontRefLabShiftButton As RenlevoControls.ButtonNC
	Friend WithEvents xFrontRefLabShiftButton As RenlevoControls.ButtonNC
	Friend WithEvents legendShiftButton As RenlevoControls.ButtonNC
	Friend WithEvents xFrontLabelShiftButton As RenlevoControls.ButtonNC
	Friend WithEvents xFrontLabelComboBox As RenlevoControls.ComboBoxNC
	Friend WithEvents xFrontAxisLabelFontButton As RenlevoControls.ButtonNC
	Friend WithEvents yBackLabelShiftButton As RenlevoControls.ButtonNC
	Friend WithEvents yBackLabelComboBox As RenlevoControls.ComboBoxNC
	Friend WithEvents yBackAxisLabelFontButton As RenlevoControls.ButtonNC
	Friend WithEvents yBackAxisLineSplitButton As RenlevoControls.SplitButton
	Friend WithEvents xBackAxisLineSplitButton As RenlevoControls.SplitButton
	Friend WithEvents yBackRefLabShiftButton As RenlevoControls.ButtonNC
	Friend WithEvents yBackRefLabFontButton As RenlevoControls.ButtonNC
	Friend WithEvents xBackRefLabShiftButton As RenlevoControls.ButtonNC
	Friend WithEvents xBackRefLabFontButton As RenlevoControls.ButtonNC
	Friend WithEvents yBackMinorTickButton As RenlevoControls.ButtonNC
	Friend WithEvents yBackMajorTickButton As RenlevoControls.ButtonNC
	Friend WithEvents xFrontMinorTickButton As RenlevoControls.ButtonNC
	Friend WithEvents xFrontMajorTickButton As RenlevoControls.ButtonNC
	Friend WithEvents tabButton9 As RenlevoControls.ButtonOrange
	Friend WithEvents tabPage14 As System.Windows.Forms.TabPage
	Friend WithEvents tabPanel14 As RenlevoControls.PanelLabelTop
#End Region
End Class
End Namespace
