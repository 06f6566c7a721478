Imports RenlevoControls

Namespace ZENDEZO
Partial Public NotInheritable Class PasswordForm
    Inherits System.Windows.Forms.Form
#Region " Windows Form Designer generated code "

	Friend WithEvents recentCategoryButton As ButtonOrange
	Friend WithEvents customizeFavoritesButton As ButtonOrange
	Friend WithEvents testMenu As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents homeMenu As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents homeOptionsMenu As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents homeSeparator As System.Windows.Forms.ToolStripSeparator
	Friend WithEvents homeExitMenu As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents separator4 As System.Windows.Forms.ToolStripSeparator
	Friend WithEvents helpContactUsMenu As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents separator6 As System.Windows.Forms.ToolStripSeparator
	Friend WithEvents separator7 As System.Windows.Forms.ToolStripSeparator
	Friend WithEvents separator5 As System.Windows.Forms.ToolStripSeparator
	Friend WithEvents helpPanel As PanelNC
	Friend WithEvents showHideToolbarButton As ButtonOrange
	Friend WithEvents helpButton As ButtonOrange
	Friend WithEvents helpVideosButton As ButtonOrange
	Friend WithEvents separator47 As System.Windows.Forms.ToolStripSeparator
	Friend WithEvents menuItem3 As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents helpVideosNavigatorMenu As System.Windows.Forms.ToolStripMenuItem
#End Region

End Class
End Namespace
