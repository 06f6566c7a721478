Namespace ZENDEZO
Partial NotInheritable Class GrdFrm
    Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "

    Friend WithEvents openOtherSeparator8 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents fileOpenOtherS0Item As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents fileOpenOtherS0zItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents fileExportS0Item As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents fileExportS0zItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents exportSeparator28 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents fileExportAccess97Item As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents fileExportExcel97Item As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents fileExportExcelItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents exportSeparator52 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents fileExportCsvItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents fileExportDelimitedItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents fileExportFixedItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents exportSeparator53 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents fileExportOtherItem As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents Menu_Edit_Undo As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents editRedoItem As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents Menu_Edit_Cut As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents Menu_Edit_Copy As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents Menu_Edit_Paste As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents Menu_Edit_PasteRotated As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents Menu_Edit_Clear As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents Menu_Edit_Find As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents Menu_Edit_Replace As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents editContextMenu As System.Windows.Forms.ContextMenuStrip
    Public WithEvents Context_Edit_Undo As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents contextEditRedoItem As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents Context_Edit_Cut As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents Context_Edit_Copy As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents Context_Edit_Paste As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents Context_Edit_PasteRotated As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents Context_Edit_Clear As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents Context_Edit_Find As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents Context_Edit_Replace As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents Context_Edit_ResizeRC_Defaults As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents Context_Edit_ResizeRC_DataTitles As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents Context_Edit_ResizeRC_Data As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents fpsSplit As RenlevoControls.SplitContainerNC
    Friend WithEvents viEditContextMenu As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents viContextEditItem As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents Context_EditVI_Undo As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents viContextRedoItem As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents Context_EditVI_Cut As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents Context_EditVI_Copy As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents Context_EditVI_Paste As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents Context_EditVI_PasteRotated As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents Context_EditVI_Clear As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents fpsViLongSheet As FarPoint.Win.Spread.SheetView
    Friend WithEvents viContextValueLabelHomeItem As System.Windows.Forms.ToolStripMenuItem
#End Region
End Class
End Namespace
