Namespace ZENDEZO
Partial Public NotInheritable Class DemingRegPlotFrm
	Inherits System.Windows.Forms.Form

	''' <summary>
	''' WithEvents fields hold Nothing until assigned. Each assignment unhooks any Handles-clause
	''' handlers from the previous instance and hooks them to the new one. Replacing a control keeps
	''' its handlers, but setting the field to Nothing drops them.
	''' </summary>
	''' <summary>
	''' Friend makes these buttons reachable from any code in the assembly, not only this form.
	''' Renaming a field breaks every Handles clause and every outside reference that names it.
	''' </summary>
	Friend WithEvents tabButton15 As RenlevoControls.ButtonOrange
	Friend WithEvents tabButton14 As RenlevoControls.ButtonOrange
	Friend WithEvents tabButton13 As RenlevoControls.ButtonOrange
	Friend WithEvents tabPage13 As System.Windows.Forms.TabPage
	Friend WithEvents tabPage14 As System.Windows.Forms.TabPage
	Friend WithEvents tabPage15 As System.Windows.Forms.TabPage
	Friend WithEvents tabPanel13 As RenlevoControls.PanelLabelTop
	Friend WithEvents tabPanel14 As RenlevoControls.PanelLabelTop
	Friend WithEvents tabPanel15 As RenlevoControls.PanelLabelTop
	''' <summary>
	''' These fields come in alternating panel and underline pairs. The order of field declarations
	''' has no effect on tab order, z-order or layout.
	''' </summary>
	Friend WithEvents tabButton16 As RenlevoControls.ButtonOrange
End Class
End Namespace
