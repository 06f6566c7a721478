' Holds Friend WithEvents fields for panels, a button, a tab page, check boxes, split buttons, a
' spin box and menu items of this form, so other code in the class and assembly can reach them by
' name.
Imports RenlevoControls

Namespace ZENDEZO
Partial Public NotInheritable Class ScatterPlot3DFrm
	Inherits System.Windows.Forms.Form

	''' <summary>
	''' Being WithEvents, each field attaches any Handles-clause method when it is assigned and
	''' detaches it when the field is replaced or set to Nothing.
	''' </summary>
	Friend WithEvents _tabPanel6 As PanelLabelTop
	Friend WithEvents _tabPanel16 As PanelLabelTop
	Friend WithEvents _tabPanel12 As PanelLabelTop
	Friend WithEvents _tabButton10 As ButtonOrange
	Friend WithEvents _tabPage17 As System.Windows.Forms.TabPage
	Friend WithEvents _tabPanel17 As PanelLabelTop
	Friend WithEvents _checkLegendFrame As CheckBoxNC
	Friend WithEvents _btnLegendFrame As SplitButton
	Friend WithEvents _spinLegendTransparency As SpinBoxNC
	Friend WithEvents _btnLegendFill As SplitButton
	Friend WithEvents _checkLegendFill As CheckBoxNC
	''' <summary>
	''' The eleven menu item fields, numbered 1 through 11, use the standard ToolStripMenuItem type
	''' rather than a type from the imported namespace.
	''' </summary>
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
	Friend WithEvents _tsmMenu2Item1 As System.Windows.Forms.ToolStripMenuItem

End Class
End Namespace
