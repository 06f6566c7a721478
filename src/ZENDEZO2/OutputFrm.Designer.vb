Namespace ZENDEZO
Partial Public NotInheritable Class OutputFrm
    Inherits System.Windows.Forms.Form

    Private WithEvents menuViewZoom25 As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents menuViewZoom50 As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents menuViewZoom75 As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents menuViewZoom100 As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents menuViewZoom125 As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents menuViewZoom150 As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents menuViewZoom200 As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents menuFileOpenInNewWindow As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents separatorMenuFileOpenInNewWindow As System.Windows.Forms.ToolStripSeparator
    Private WithEvents menuFileExit As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents contextMenuEdit As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents contextMenuEditCut As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents contextMenuEditCopy As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents contextMenuEditPaste As System.Windows.Forms.ToolStripMenuItem
End Class
End Namespace
