Imports RenlevoControls

Namespace ZENDEZO
Partial Public NotInheritable Class PasswordForm
    Inherits System.Windows.Forms.Form
#Region " Windows Form Designer generated code "

	Friend WithEvents recentCategoryButton As ButtonOrange
	Friend WithEvents customizeFavoritesButton As ButtonOrange
	Friend WithEvents panelNc3 As PanelNC
	Friend WithEvents labelNc2 As LabelNC
	Friend WithEvents panel29 As PanelNC
	Friend WithEvents panelCurvedNc1 As PanelCurvedNC
	Friend WithEvents panel5 As PanelNC
	Friend WithEvents panel6 As PanelNC
	Friend WithEvents panelCurvedNc2 As PanelCurvedNC
	Friend WithEvents panel8 As PanelNC
	Friend WithEvents panel9 As PanelNC
	Friend WithEvents toolTipNc1 As ToolTipNC
	Friend WithEvents procButtonListBase As ButtonOrange
	Public WithEvents CurrentButton As DropDownButtonOrange
	Friend WithEvents webButton As ButtonOrange
	Friend WithEvents optionsButton As ButtonOrange
	Friend WithEvents statusStrip1 As System.Windows.Forms.StatusStrip
	Public WithEvents P_186_MeansTwoPoissonRatio As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents P_185_MeansTwoPoissonDiff As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents testMenu As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents Menu_Window_Separator As System.Windows.Forms.ToolStripSeparator
	Friend WithEvents homeMenu As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents homeOptionsMenu As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents homeSeparator As System.Windows.Forms.ToolStripSeparator
	Friend WithEvents homeExitMenu As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents Menu_Help As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents Menu_Help_PASSHomeHelp As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents Menu_Help_About As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents Menu_Help_Support As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents Menu_Help_LicenseKey As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents separator4 As System.Windows.Forms.ToolStripSeparator
	Public WithEvents Menu_Help_PurchaseInfo As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents Menu_Help_MoreHelp As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents Menu_Help_MoreHelp_QuickStart As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents Menu_Help_MoreHelp_References As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents Menu_Help_Updates As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents Menu_Help_Citation As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents Menu_Window_Output As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents Menu_Window_OutputGallery As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents Menu_Window_Spreadsheet As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents Menu_Window_Separator2 As System.Windows.Forms.ToolStripSeparator
	Public WithEvents Menu_Window_OutputSaved1 As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents Menu_Window_OutputSaved2 As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents Menu_Window_OutputSaved3 As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents Menu_Window_OutputSaved4 As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents Menu_Window_OutputSaved5 As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents Menu_Window_PASSHome As System.Windows.Forms.ToolStripMenuItem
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
