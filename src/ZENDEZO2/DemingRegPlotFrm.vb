Namespace ZENDEZO
Partial Public NotInheritable Class DemingRegPlotFrm
	Inherits System.Windows.Forms.Form

	''' <summary>
	''' WithEvents fields hold Nothing until assigned. Each assignment unhooks any Handles-clause
	''' handlers from the previous instance and hooks them to the new one. Replacing a control keeps
	''' its handlers, but setting the field to Nothing drops them.
	''' </summary>
	Friend WithEvents panelNc37 As RenlevoControls.PanelNC
	Friend WithEvents panelNc32 As RenlevoControls.PanelNC
	Friend WithEvents panelNc31 As RenlevoControls.PanelNC
	Friend WithEvents panelNc28 As RenlevoControls.PanelNC
	Friend WithEvents panelNc15 As RenlevoControls.PanelNC
	Friend WithEvents panelNc8 As RenlevoControls.PanelNC
	Friend WithEvents panelNc39 As RenlevoControls.PanelNC
	Friend WithEvents panelNc38 As RenlevoControls.PanelNC
	Friend WithEvents panelNc36 As RenlevoControls.PanelNC
	Friend WithEvents panelNc26 As RenlevoControls.PanelNC
	Friend WithEvents panelNc25 As RenlevoControls.PanelNC
	Friend WithEvents panelNc14 As RenlevoControls.PanelNC
	Friend WithEvents panelNc44 As RenlevoControls.PanelNC
	Friend WithEvents panelNc42 As RenlevoControls.PanelNC
	Friend WithEvents panelNc47 As RenlevoControls.PanelNC
	Friend WithEvents panelNc46 As RenlevoControls.PanelNC
	Friend WithEvents panelNc52 As RenlevoControls.PanelNC
	Friend WithEvents panelNc51 As RenlevoControls.PanelNC
	Friend WithEvents panelNc50 As RenlevoControls.PanelNC
	Friend WithEvents panelNc49 As RenlevoControls.PanelNC
	Friend WithEvents panelNc54 As RenlevoControls.PanelNC
	Friend WithEvents panelNc53 As RenlevoControls.PanelNC
	Friend WithEvents panelNc61 As RenlevoControls.PanelNC
	Friend WithEvents panelNc62 As RenlevoControls.PanelNC
	Friend WithEvents panelNc65 As RenlevoControls.PanelNC
	Friend WithEvents panelNc64 As RenlevoControls.PanelNC
	Friend WithEvents panelNc63 As RenlevoControls.PanelNC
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
	Friend WithEvents panelNc2 As RenlevoControls.PanelNC
	Friend WithEvents headingUnderline5 As RenlevoControls.HeadingUnderline
	Friend WithEvents panelNc3 As RenlevoControls.PanelNC
	Friend WithEvents headingUnderline15 As RenlevoControls.HeadingUnderline
	Friend WithEvents panelNc23 As RenlevoControls.PanelNC
	Friend WithEvents headingUnderline19 As RenlevoControls.HeadingUnderline
	Friend WithEvents panelNc48 As RenlevoControls.PanelNC
	Friend WithEvents headingUnderline22 As RenlevoControls.HeadingUnderline
	Friend WithEvents panelNc69 As RenlevoControls.PanelNC
	Friend WithEvents headingUnderline26 As RenlevoControls.HeadingUnderline
	Friend WithEvents panelNc74 As RenlevoControls.PanelNC
	Friend WithEvents headingUnderline29 As RenlevoControls.HeadingUnderline
	Friend WithEvents panelNc5 As RenlevoControls.PanelNC
	Friend WithEvents headingUnderline36 As RenlevoControls.HeadingUnderline
	Friend WithEvents panelNc77 As RenlevoControls.PanelNC
	Friend WithEvents headingUnderline37 As RenlevoControls.HeadingUnderline
	Friend WithEvents tabButton16 As RenlevoControls.ButtonOrange
	Friend WithEvents tabPage16 As System.Windows.Forms.TabPage
	Friend WithEvents tabPanel16 As RenlevoControls.PanelLabelTop
End Class
End Namespace
