Namespace ZENDEZO
Partial Class ValueLabelFrm
    Inherits System.Windows.Forms.Form

    Friend WithEvents panelFormBack1 As RenlevoControls.PanelFormBack
    Friend WithEvents navButtonsPanel As RenlevoControls.PanelNC
    Friend WithEvents btnCancel As RenlevoControls.ButtonNC
    Friend WithEvents btnOk As RenlevoControls.ButtonNC
    Friend WithEvents panelBlueBorder1 As RenlevoControls.PanelBlueBorder
    Friend WithEvents panelBlueBorder2 As RenlevoControls.PanelBlueBorder
    Friend WithEvents fpSpread1 As FarPoint.Win.Spread.FpSpread
    Friend WithEvents spreadSheet As FarPoint.Win.Spread.SheetView
    Friend WithEvents contextEdit As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents menuCut As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuCopy As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuPaste As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents contextMenuSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents menuDelete As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents contextMenuSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents menuUndo As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuRedo As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnInsertValues As RenlevoControls.ButtonNC
    Friend WithEvents panelControlsBack As RenlevoControls.PanelNC
    Friend WithEvents labelList As RenlevoControls.LabelNC
    Friend WithEvents panelVlType As RenlevoControls.PanelNC
    Friend WithEvents rbNamedList As RenlevoControls.RadioButtonNC
    Friend WithEvents rbList As RenlevoControls.RadioButtonNC
    Friend WithEvents labelNc2 As RenlevoControls.LabelNC
    Friend WithEvents panelList As RenlevoControls.PanelNC
    Friend WithEvents rbFile As RenlevoControls.RadioButtonNC
    Friend WithEvents tabControl1 As RenlevoControls.TabControlNC
    Friend WithEvents tabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents tabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents tabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents panelNamedList As RenlevoControls.PanelNC
    Friend WithEvents panelFile As RenlevoControls.PanelNC
    Friend WithEvents btnRenameVl As RenlevoControls.ButtonNC
    Friend WithEvents btnEditVl As RenlevoControls.ButtonNC
    Friend WithEvents btnNewVlList As RenlevoControls.ButtonNC
    Friend WithEvents btnDeleteVl As RenlevoControls.ButtonNC
    Friend WithEvents btnImportVl As RenlevoControls.ButtonNC
End Class
End Namespace
