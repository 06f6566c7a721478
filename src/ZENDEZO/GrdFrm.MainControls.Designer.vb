Namespace ZENDEZO
Partial Public NotInheritable Class GrdFrm
    Inherits System.Windows.Forms.Form

    Friend WithEvents MainMenu As System.Windows.Forms.MenuStrip
    Friend WithEvents Sheet As FarPoint.Win.Spread.SheetView
    Friend WithEvents Spread As FarPoint.Win.Spread.FpSpread
    Friend WithEvents PreviewSheet As FarPoint.Win.Spread.SheetView
    Friend WithEvents PreviewSpread As FarPoint.Win.Spread.FpSpread
    Friend WithEvents MainSplitter As RenlevoControls.SplitContainerNC
    Friend WithEvents MainPanel As RenlevoControls.PanelNC
    Friend WithEvents HelpToolTip As System.Windows.Forms.ToolTip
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
