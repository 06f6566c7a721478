Namespace ZENDEZO
Partial Class DendroFrm
  Inherits System.Windows.Forms.Form

  Private WithEvents mnuFile_15 As System.Windows.Forms.ToolStripSeparator
End Class
End Namespace
