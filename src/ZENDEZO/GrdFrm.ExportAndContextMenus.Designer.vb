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
    Friend WithEvents editRedoItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents editContextMenu As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents contextEditRedoItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents fpsSplit As RenlevoControls.SplitContainerNC
    Friend WithEvents viEditContextMenu As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents viContextEditItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents viContextRedoItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents fpsViLongSheet As FarPoint.Win.Spread.SheetView
    Friend WithEvents viContextValueLabelHomeItem As System.Windows.Forms.ToolStripMenuItem
#End Region
End Class
End Namespace
