' Declares the form's controls as fields typed to RenlevoControls classes, each held WithEvents so
' that handlers marked with Handles clauses in the partial class bind to them. These lines only
' declare the fields, so each field is Nothing until a control is assigned to it. Option Strict
' Off lets this file use late binding and implicit narrowing conversions.
Option Strict Off
Imports RenlevoControls
Imports System.Math

Namespace ZENDEZO
Partial Public Class DemingRegPlotFrm
	Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

	''' <summary>
	''' Assigning a new control to any WithEvents field unhooks the Handles-bound handlers from the
	''' old instance and attaches them to the new one.
	''' </summary>
	Friend WithEvents RegressionCheckBox As RenlevoControls.CheckBoxNC
	Friend WithEvents PlotPanel As RenlevoControls.PanelNC
	Friend WithEvents ExportSplitButton As RenlevoControls.SplitButton
	Friend WithEvents PrintSplitButton As RenlevoControls.SplitButton
	Friend WithEvents SaveSplitButton As RenlevoControls.SplitButton
	Friend WithEvents CopySplitButton As RenlevoControls.SplitButton
	Friend WithEvents ZoomSplitButton As RenlevoControls.SplitButton
	Friend WithEvents ViewSplitButton As RenlevoControls.SplitButton
	Friend WithEvents ToolsSplitButton As RenlevoControls.SplitButton
	Friend WithEvents HelpSplitButton As RenlevoControls.SplitButton
	Friend WithEvents HistorySplitButton As RenlevoControls.SplitButton
	Friend WithEvents LayoutSplitButton As RenlevoControls.SplitButton
	Friend WithEvents RunButton As RenlevoControls.ButtonNC
	Friend WithEvents ApplyButton As RenlevoControls.ButtonNC
	Friend WithEvents OkButton As RenlevoControls.ButtonNC
	''' <summary>
	''' Shadows hides Form.CancelButton, so Me.CancelButton names this control, while a reference
	''' typed as Form still reaches the inherited property that the Escape key uses; assigning this
	''' field does not set that property.
	''' </summary>
	Friend Shadows WithEvents CancelButton As RenlevoControls.ButtonNC
	''' <summary>
	''' Shadows likewise hides the Boolean Form.HelpButton property, so the caption-bar help setting
	''' can then be reached only through MyBase or a Form-typed reference.
	''' </summary>
	Friend Shadows WithEvents HelpButton As RenlevoControls.ButtonNC
	Friend WithEvents TitleUnderline As RenlevoControls.HeadingUnderline
	Friend WithEvents ControlsPanel As RenlevoControls.PanelNC
	Friend WithEvents ResultsPanel As RenlevoControls.PanelNC
	Friend WithEvents StatusLabel As RenlevoControls.LabelNC
	Friend WithEvents ValueLabel As RenlevoControls.LabelNC
	Friend WithEvents SectionUnderline As RenlevoControls.HeadingUnderline
	Friend WithEvents HeaderUnderline As RenlevoControls.HeadingUnderline
	Friend WithEvents OptionsPanel As RenlevoControls.PanelNC
	Friend WithEvents FooterUnderline As RenlevoControls.HeadingUnderline
	Friend WithEvents XAxisLabel As RenlevoControls.LabelNC
	Friend WithEvents YAxisLabel As RenlevoControls.LabelNC
	Friend WithEvents FitButton As RenlevoControls.ButtonNC
	Friend WithEvents RefreshButton As RenlevoControls.ButtonNC
	Friend WithEvents ClearButton As RenlevoControls.ButtonNC
	Friend WithEvents NextButton As RenlevoControls.ButtonNC
	Friend WithEvents BackButton As RenlevoControls.ButtonNC
	Friend WithEvents TitleLabel As RenlevoControls.LabelNC
	Friend WithEvents SubtitleLabel As RenlevoControls.LabelNC
	Friend WithEvents NoteLabel As RenlevoControls.LabelNC
	Friend WithEvents NoteUnderline As RenlevoControls.HeadingUnderline
	Friend WithEvents DataPanel As RenlevoControls.PanelNC
	Friend WithEvents ConfirmButton As RenlevoControls.ButtonNC
	Friend WithEvents MethodComboBox As RenlevoControls.ComboBoxNC
	Friend WithEvents DefaultsButton As RenlevoControls.ButtonNC
	Friend WithEvents ScalePanel As RenlevoControls.PanelNC
	Friend WithEvents ShowPlotButton As RenlevoControls.ButtonNC
	Friend WithEvents GroupComboBox As RenlevoControls.ComboBoxNC
#End Region


End Class
End Namespace
