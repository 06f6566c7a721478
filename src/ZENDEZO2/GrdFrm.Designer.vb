Namespace ZENDEZO
Partial Public NotInheritable Class GrdFrm
    Inherits System.Windows.Forms.Form

    Friend WithEvents MainMenu As System.Windows.Forms.MenuStrip
    Friend WithEvents Sheet As FarPoint.Win.Spread.SheetView
    Friend WithEvents Spread As FarPoint.Win.Spread.FpSpread
    Friend WithEvents PreviewSheet As FarPoint.Win.Spread.SheetView
    Friend WithEvents PreviewSpread As FarPoint.Win.Spread.FpSpread
    Public WithEvents Menu_File As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents Menu_File_New As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents Menu_File_Open As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents _MnuFile_7 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents Menu_File_PrinterSetup As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents Menu_File_PrintSetup As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents Menu_File_Print As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents Menu_File_Save As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents Menu_File_SaveAs As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents Menu_File_Export As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents _MnuFile_15 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents Menu_File_Exit As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents Menu_File_Separator As System.Windows.Forms.ToolStripSeparator
    Public WithEvents Menu_File_Last1 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents Menu_File_Last2 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents Menu_File_Last3 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents Menu_File_Last4 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents Menu_File_Last5 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents Menu_File_Last6 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents Menu_File_Last7 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents Menu_File_Last8 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents Menu_Edit As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents Menu_Help_Databases As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents Menu_Analysis As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents Menu_Graphics As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MainSplitter As RenlevoControls.SplitContainerNC
    Friend WithEvents MainPanel As RenlevoControls.PanelNC
    Friend WithEvents HelpToolTip As System.Windows.Forms.ToolTip
    Public WithEvents _MnuFile_3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ClickMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItemSlotA As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItemSlotB As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItemSlotC As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItemSlotD As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SeparatorSlotA As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents MenuItemSlotE As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SeparatorSlotB As System.Windows.Forms.ToolStripSeparator
End Class
End Namespace
