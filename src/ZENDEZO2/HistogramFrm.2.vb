Option Strict Off
Option Explicit On

Imports RenlevoControls.ExtensionMethods
Imports Microsoft.VisualBasic.PowerPacks
Namespace ZENDEZO
Partial Public NotInheritable Class HistogramFrm
	Inherits System.Windows.Forms.Form
	''' <summary>
	''' Every field here is WithEvents, so methods with Handles clauses attach to whatever instance
	''' the field currently holds. Assigning a new control to a field moves those handlers to the
	''' new instance and detaches them from the old one. Setting a field to Nothing leaves its
	''' handlers unattached.
	''' </summary>
	Friend WithEvents headingUnderline8 As RenlevoControls.HeadingUnderline
	Friend WithEvents panelNC115 As RenlevoControls.PanelNC
	Friend WithEvents radio25 As RenlevoControls.RadioButtonNC
	Friend WithEvents radio24 As RenlevoControls.RadioButtonNC
	Friend WithEvents radio23 As RenlevoControls.RadioButtonNC
	Friend WithEvents radio22 As RenlevoControls.RadioButtonNC
	Friend WithEvents radio14 As RenlevoControls.RadioButtonNC
	Friend WithEvents radio9 As RenlevoControls.RadioButtonNC
	Friend WithEvents radio4 As RenlevoControls.RadioButtonNC
	Friend WithEvents radio18 As RenlevoControls.RadioButtonNC
	Friend WithEvents radio13 As RenlevoControls.RadioButtonNC
	Friend WithEvents radio8 As RenlevoControls.RadioButtonNC
	Friend WithEvents radio21 As RenlevoControls.RadioButtonNC
	Friend WithEvents radio20 As RenlevoControls.RadioButtonNC
	Friend WithEvents radio19 As RenlevoControls.RadioButtonNC
	Friend WithEvents radio3 As RenlevoControls.RadioButtonNC
	Friend WithEvents radio2 As RenlevoControls.RadioButtonNC
	Friend WithEvents radio1 As RenlevoControls.RadioButtonNC
	Friend WithEvents radio17 As RenlevoControls.RadioButtonNC
	Friend WithEvents radio16 As RenlevoControls.RadioButtonNC
	Friend WithEvents radio15 As RenlevoControls.RadioButtonNC
	Friend WithEvents radio12 As RenlevoControls.RadioButtonNC
	Friend WithEvents radio11 As RenlevoControls.RadioButtonNC
	Friend WithEvents radio10 As RenlevoControls.RadioButtonNC
	Friend WithEvents radio7 As RenlevoControls.RadioButtonNC
	Friend WithEvents radio6 As RenlevoControls.RadioButtonNC
	Friend WithEvents radio5 As RenlevoControls.RadioButtonNC
	''' <summary>
	''' Power Packs shapes are not controls, so the rectangle below is drawn only while it belongs
	''' to this container's shape collection. Removing or replacing the container also removes the
	''' rectangle from view.
	''' </summary>
	Friend WithEvents shapeContainer2 As Microsoft.VisualBasic.PowerPacks.ShapeContainer
	Friend WithEvents rectangleShape1 As Microsoft.VisualBasic.PowerPacks.RectangleShape
	Friend WithEvents spinLegendShiftV As RenlevoControls.SpinBoxNC
	Friend WithEvents label167 As RenlevoControls.LabelNC
	Friend WithEvents label218 As RenlevoControls.LabelNC
	Friend WithEvents spinLegendMarginTop As RenlevoControls.SpinBoxNC
	Friend WithEvents label231 As RenlevoControls.LabelNC
	Friend WithEvents label220 As RenlevoControls.LabelNC
	Friend WithEvents spinLegendMarginRight As RenlevoControls.SpinBoxNC
	Friend WithEvents spinLegendMarginLeft As RenlevoControls.SpinBoxNC
	Friend WithEvents spinLegendMarginBottom As RenlevoControls.SpinBoxNC
	Friend WithEvents label219 As RenlevoControls.LabelNC
	Friend WithEvents tabPage16 As System.Windows.Forms.TabPage
	Friend WithEvents panelNC133 As RenlevoControls.PanelNC
	Friend WithEvents btnLegendEntryOrderDown As RenlevoControls.ButtonNC
	Friend WithEvents btnLegendEntryOrderUp As RenlevoControls.ButtonNC
	Friend WithEvents listBoxLegendEntryOrder As RenlevoControls.ListBoxNC
	Friend WithEvents label177 As RenlevoControls.LabelNC
	Friend WithEvents headingUnderline64 As RenlevoControls.HeadingUnderline
	Friend WithEvents panelNC136 As RenlevoControls.PanelNC
	Friend WithEvents label107 As RenlevoControls.LabelNC
	Friend WithEvents spinLegendSpacingAfter As RenlevoControls.SpinBoxNC
	Friend WithEvents dropDownLegendVertSpacingGrp As RenlevoControls.ComboBoxNC
	Friend WithEvents headingUnderline67 As RenlevoControls.HeadingUnderline
	Friend WithEvents labelNC64 As RenlevoControls.LabelNC
	Friend WithEvents label216 As RenlevoControls.LabelNC
	Friend WithEvents label217 As RenlevoControls.LabelNC
End Class
End Namespace
