Namespace ZENDEZO
Partial Public NotInheritable Class OutputFrm
    Inherits System.Windows.Forms.Form

    Private WithEvents separatorMenuFileOpenInNewWindow As System.Windows.Forms.ToolStripSeparator
    Private WithEvents menuFileExit As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents contextMenuEdit As System.Windows.Forms.ContextMenuStrip
End Class
End Namespace
