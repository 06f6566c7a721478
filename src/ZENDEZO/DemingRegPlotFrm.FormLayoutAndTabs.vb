' Declares, as Friend WithEvents fields, the controls of one part of a partial Form class: a
' background panel, two split containers, bordered panels, action buttons, a nine-page tab
' control, chart and grid panels, a tooltip, labels and check boxes. WithEvents lets Handles
' clauses in the class attach to these controls' events. Every field starts as Nothing, so each
' control must be created and assigned before any code reads it or before its events can fire.
' Option Strict Off applies to this file only.
Option Strict Off
Option Explicit On

Imports RenlevoControls
Imports TXTextControl

Imports System.Drawing.Drawing2D
Imports System.Drawing
Imports System.Drawing.Printing

Namespace ZENDEZO
Partial Public NotInheritable Class DemingRegPlotFrm
	Inherits System.Windows.Forms.Form

#Region "Designer Variable Declarations"

	Friend WithEvents FormBackPanel As RenlevoControls.PanelFormBack
	''' <summary>
	''' Reassigning a WithEvents field such as either splitter detaches Handles-bound handlers from
	''' the old instance and attaches them to the new one, so swapping a control keeps its event
	''' wiring.
	''' </summary>
	Friend WithEvents MainSplitter As System.Windows.Forms.SplitContainer
	Friend WithEvents SideSplitter As System.Windows.Forms.SplitContainer
	Friend WithEvents BlueBorderPanel As RenlevoControls.PanelBlueBorder
	Friend WithEvents NcPanel As RenlevoControls.PanelNC
	Friend WithEvents SecondBlueBorderPanel As RenlevoControls.PanelBlueBorder
	Friend WithEvents NcPanelTwo As RenlevoControls.PanelNC
	Friend WithEvents SubmitButton As RenlevoControls.ButtonNC
	Friend WithEvents ResetButton As RenlevoControls.ButtonNC
	Friend WithEvents ExportButton As RenlevoControls.ButtonOrange
	Friend WithEvents PrintButton As RenlevoControls.ButtonOrange
	Friend WithEvents ZoomInButton As RenlevoControls.ButtonOrange
	Friend WithEvents ZoomOutButton As RenlevoControls.ButtonOrange
	Friend WithEvents CopyButton As RenlevoControls.ButtonOrange
	Friend WithEvents PasteButton As RenlevoControls.ButtonOrange
	Friend WithEvents SaveButton As RenlevoControls.ButtonOrange
	Friend WithEvents LoadButton As RenlevoControls.ButtonOrange
	Friend WithEvents CloseButton As RenlevoControls.ButtonOrange
	''' <summary>
	''' TabControl, TabPage and ToolTip are unqualified, while the splitters are fully qualified.
	''' They resolve only through an import this file does not list, and a same-named type in
	''' RenlevoControls or TXTextControl would make them ambiguous.
	''' </summary>
	Friend WithEvents MainTabControl As TabControl
	''' <summary>
	''' Each of the nine tab pages is declared directly before one PanelLabelTop, in order from
	''' FirstTabPage to NinthTabPage; keeping that pairing when adding pages keeps the list
	''' readable.
	''' </summary>
	Friend WithEvents FirstTabPage As TabPage
	Friend WithEvents TitleLabelPanel As RenlevoControls.PanelLabelTop
	Friend WithEvents SecondTabPage As TabPage
	Friend WithEvents SubtitlePanel As RenlevoControls.PanelLabelTop
	Friend WithEvents ThirdTabPage As TabPage
	Friend WithEvents HeaderPanel As RenlevoControls.PanelLabelTop
	Friend WithEvents FourthTabPage As TabPage
	Friend WithEvents FooterPanel As RenlevoControls.PanelLabelTop
	Friend WithEvents FifthTabPage As TabPage
	Friend WithEvents NoteLabelPanel As RenlevoControls.PanelLabelTop
	Friend WithEvents SixthTabPage As TabPage
	Friend WithEvents CaptionPanel As RenlevoControls.PanelLabelTop
	Friend WithEvents SeventhTabPage As TabPage
	Friend WithEvents LegendPanel As RenlevoControls.PanelLabelTop
	Friend WithEvents EighthTabPage As TabPage
	Friend WithEvents SummaryPanel As RenlevoControls.PanelLabelTop
	Friend WithEvents NinthTabPage As TabPage
	Friend WithEvents DetailPanel As RenlevoControls.PanelLabelTop
	Friend WithEvents ChartPanel As RenlevoControls.PanelNC
	Friend WithEvents GridPanel As RenlevoControls.PanelNC
	Friend WithEvents HintToolTip As ToolTip
	Friend WithEvents FooterNcPanel As RenlevoControls.PanelNC
	''' <summary>
	''' These four labels and the five check boxes below stay Nothing until assigned, so any earlier
	''' access raises NullReferenceException.
	''' </summary>
	Friend WithEvents ResultLabel As RenlevoControls.LabelNC
	Friend WithEvents SlopeLabel As RenlevoControls.LabelNC
	Friend WithEvents InterceptLabel As RenlevoControls.LabelNC
	Friend WithEvents ResidualLabel As RenlevoControls.LabelNC
	Friend WithEvents ShowPointsCheckBox As RenlevoControls.CheckBoxNC
	Friend WithEvents ShowLineCheckBox As RenlevoControls.CheckBoxNC
	Friend WithEvents ShowBandCheckBox As RenlevoControls.CheckBoxNC
	Friend WithEvents ShowResidualsCheckBox As RenlevoControls.CheckBoxNC
	Friend WithEvents ShowLegendCheckBox As RenlevoControls.CheckBoxNC

#End Region 'Designer Variable Declarations

End Class
End Namespace
