Namespace ZENDEZO
Partial Public NotInheritable Class MosaicPlotFrm
    Inherits System.Windows.Forms.Form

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
	Friend WithEvents labelNc10 As RenlevoControls.LabelNC
	Friend WithEvents labelNc11 As RenlevoControls.LabelNC
	Friend WithEvents labelNc16 As RenlevoControls.LabelNC
	''' <summary>
	''' Friend access lets any code in this assembly read or change these controls directly, not
	''' only this form.
	''' </summary>
	Friend WithEvents spinIntTransparency As RenlevoControls.SpinBoxNC
	Friend WithEvents headingUnderline44 As RenlevoControls.HeadingUnderline
	Friend WithEvents label162 As RenlevoControls.LabelNC
	Friend WithEvents label163 As RenlevoControls.LabelNC
	Friend WithEvents headingUnderline43 As RenlevoControls.HeadingUnderline
	Friend WithEvents checkLegendFrame As RenlevoControls.CheckBoxNC
	Friend WithEvents btnLegendFrame As RenlevoControls.SplitButton
	Friend WithEvents spinLegendTransparency As RenlevoControls.SpinBoxNC
	Friend WithEvents label157 As RenlevoControls.LabelNC
	Friend WithEvents btnLegendFill As RenlevoControls.SplitButton
	Friend WithEvents checkLegendFill As RenlevoControls.CheckBoxNC
	Friend WithEvents panelNc109 As RenlevoControls.PanelNC
	''' <summary>
	''' Renaming or removing a WithEvents field breaks, at compile time, every Handles clause that
	''' names it, including Click handlers for these menu items.
	''' </summary>
	Friend WithEvents contextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
	Friend WithEvents tms61 As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents tms62 As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents tms63 As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents tms64 As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents tms65 As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents tms66 As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents tms67 As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents tms68 As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents tms69 As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents tms610 As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents tms611 As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents spinLegendShiftH As RenlevoControls.SpinBoxNC
	Friend WithEvents spinLegendShiftV As RenlevoControls.SpinBoxNC
	Friend WithEvents spinDataWidth As RenlevoControls.SpinBoxNC
	Friend WithEvents spinDataHeight As RenlevoControls.SpinBoxNC
	Friend WithEvents contextMenuStrip2 As System.Windows.Forms.ContextMenuStrip
	Friend WithEvents tsm21 As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents tsm22 As System.Windows.Forms.ToolStripMenuItem
End Class
End Namespace
