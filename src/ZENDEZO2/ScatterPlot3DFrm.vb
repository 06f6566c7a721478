Imports RenlevoControls

Namespace ZENDEZO
Partial Public NotInheritable Class ScatterPlot3DFrm
	Inherits System.Windows.Forms.Form

	''' <summary>
	''' Handles clauses bind through these WithEvents fields: handlers attach when a field is
	''' assigned and move to the new object if it is reassigned. Renaming or removing a field breaks
	''' every Handles clause that names it. Friend also lets other code in the assembly reach these
	''' controls directly.
	''' </summary>
	Friend WithEvents _tabPage12 As System.Windows.Forms.TabPage
	Friend WithEvents _tabPanel6 As PanelLabelTop
	Friend WithEvents _tabPanel16 As PanelLabelTop
	Friend WithEvents _tabPanel12 As PanelLabelTop
	Friend WithEvents _panelNc2 As PanelNC
	Friend WithEvents _headingUnderline5 As HeadingUnderline
	Friend WithEvents _panelNc3 As PanelNC
	Friend WithEvents _headingUnderline15 As HeadingUnderline
	Friend WithEvents _panelNc23 As PanelNC
	Friend WithEvents _headingUnderline19 As HeadingUnderline
	Friend WithEvents _panelNc48 As PanelNC
	Friend WithEvents _headingUnderline22 As HeadingUnderline
	Friend WithEvents _panelNc69 As PanelNC
	Friend WithEvents _headingUnderline26 As HeadingUnderline
	Friend WithEvents _panelNc5 As PanelNC
	Friend WithEvents _headingUnderline36 As HeadingUnderline
	Friend WithEvents _panelNc77 As PanelNC
	Friend WithEvents _headingUnderline37 As HeadingUnderline
	Friend WithEvents _tabButton10 As ButtonOrange
	Friend WithEvents _tabPage17 As System.Windows.Forms.TabPage
	Friend WithEvents _tabPanel17 As PanelLabelTop
	Friend WithEvents _panelNc106 As PanelNC
	Friend WithEvents _headingUnderline46 As HeadingUnderline
	Friend WithEvents _headingUnderline44 As HeadingUnderline
	Friend WithEvents _headingUnderline43 As HeadingUnderline
	Friend WithEvents _checkLegendFrame As CheckBoxNC
	Friend WithEvents _btnLegendFrame As SplitButton
	Friend WithEvents _spinLegendTransparency As SpinBoxNC
	Friend WithEvents _label157 As LabelNC
	Friend WithEvents _btnLegendFill As SplitButton
	Friend WithEvents _checkLegendFill As CheckBoxNC
	Friend WithEvents _panelNc109 As PanelNC
	''' <summary>
	''' A menu entry needs its own WithEvents field here before a Handles clause can bind its Click,
	''' so each added entry needs a matching field.
	''' </summary>
	Friend WithEvents _contextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
	Friend WithEvents _tmsMenu6Item1 As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents _tmsMenu6Item2 As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents _tmsMenu6Item3 As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents _tmsMenu6Item4 As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents _tmsMenu6Item5 As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents _tmsMenu6Item6 As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents _tmsMenu6Item7 As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents _tmsMenu6Item8 As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents _tmsMenu6Item9 As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents _tmsMenu6Item10 As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents _tmsMenu6Item11 As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents _contextMenuStrip2 As System.Windows.Forms.ContextMenuStrip
	Friend WithEvents _tsmMenu2Item1 As System.Windows.Forms.ToolStripMenuItem

End Class
End Namespace
