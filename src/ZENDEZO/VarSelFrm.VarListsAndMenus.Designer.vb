Namespace ZENDEZO
Partial Public NotInheritable Class VarSelFrm
	Inherits System.Windows.Forms.Form

	Friend WithEvents menuFormatExpanded As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents separator1 As System.Windows.Forms.ToolStripSeparator
	Friend WithEvents menuFormatNames As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents menuFormatNumbers As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents splitContainer1 As RenlevoControls.SplitContainerNC
	Friend WithEvents panelCurvedDataPreviewClosed As RenlevoControls.PanelCurvedNC
	Private WithEvents listBoxVars As RenlevoControls.ListBoxNC
	Private WithEvents preview As FarPoint.Win.Spread.FpSpread
	Private WithEvents listBoxSelectedVars As RenlevoControls.ListBoxNC
	Private WithEvents btnDataPreviewOpen As RenlevoControls.ButtonNC
	Private WithEvents btnDataPreviewClosed As RenlevoControls.ButtonNC
	Private WithEvents panelDataPreviewSeparator As RenlevoControls.PanelNC
	Friend WithEvents panelCurvedDataPreviewOpen As RenlevoControls.PanelCurvedNC
	Friend WithEvents toolTip1 As RenlevoControls.ToolTipNC
	Private WithEvents btnAdd As RenlevoControls.ButtonNC
	Private WithEvents editMenu As System.Windows.Forms.MenuStrip
	Friend WithEvents menuEditSelectAll As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents separator2 As System.Windows.Forms.ToolStripSeparator
	Friend WithEvents menuEditClear As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents menuEditClearAll As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents separator5 As System.Windows.Forms.ToolStripSeparator
	Friend WithEvents menuEditSort123 As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents menuEditSortAbc As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents menuViewShowEmpty As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents menuColumnsDown As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents menuColumnsUp As System.Windows.Forms.ToolStripMenuItem
End Class
End Namespace
