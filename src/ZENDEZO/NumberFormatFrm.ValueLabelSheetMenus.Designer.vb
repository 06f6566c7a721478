Namespace ZENDEZO
Partial Public NotInheritable Class NumberFormatFrm
    Inherits System.Windows.Forms.Form

    Friend WithEvents _btnPresetListsNum As RenlevoControls.DropDownButton
    Friend WithEvents _fpSpread1Sheet1 As FarPoint.Win.Spread.SheetView
    Friend WithEvents _dropDownNumTextType As RenlevoControls.ComboBoxNC
    Friend WithEvents _btnInsertValuesNum As RenlevoControls.ButtonNC
    Friend WithEvents _contextEditNum As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents _numMenuUndo As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _numMenuRedo As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _numMenuSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents _numMenuCut As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _numMenuCopy As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _numMenuPaste As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _numMenuSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents _numMenuDelete As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _panelDateTextFormat As RenlevoControls.PanelNC
    Friend WithEvents _btnInsertValuesDate As RenlevoControls.ButtonNC
    Friend WithEvents _fpSpread2Sheet1 As FarPoint.Win.Spread.SheetView
    Friend WithEvents _dropDownDateTextType As RenlevoControls.ComboBoxNC
    Friend WithEvents _contextEditDate As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents _dateMenuUndo As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _dateMenuRedo As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _dateMenuSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents _dateMenuCut As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _dateMenuCopy As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _dateMenuPaste As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _dateMenuSeparator2 As System.Windows.Forms.ToolStripSeparator
End Class
End Namespace
