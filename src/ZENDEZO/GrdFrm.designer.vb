Namespace ZENDEZO
Partial Class GrdFrm
    Inherits System.Windows.Forms.Form

    Friend WithEvents viContextFilterActiveItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents viContextHideFilteredRowsItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents separatorTopPanel As RenlevoControls.PanelNC
    Friend WithEvents menuBarPanel As RenlevoControls.PanelNC
    Friend WithEvents formulaViewButton As RenlevoControls.ButtonNC
    Friend WithEvents varInfoButton As RenlevoControls.ButtonNC
    Friend WithEvents rotateViViewButton As RenlevoControls.ButtonOrange
    Friend WithEvents statusBarPanel As RenlevoControls.PanelNC
    Friend WithEvents panel8 As RenlevoControls.PanelNC
    Friend WithEvents zoomPlusButton As RenlevoControls.ButtonNC
    Friend WithEvents zoomMinusButton As RenlevoControls.ButtonNC
    Friend WithEvents zoomPercentComboBox As RenlevoControls.ComboBoxNC
    Friend WithEvents zoomTrackBar As System.Windows.Forms.TrackBar
    Friend WithEvents sizeGripStatusStrip As System.Windows.Forms.StatusStrip
    Friend WithEvents panel211 As RenlevoControls.PanelNC
    Friend WithEvents formulaBarLeftPanel As RenlevoControls.PanelNC
    Friend WithEvents panel9 As RenlevoControls.PanelNC
    Friend WithEvents panel6 As RenlevoControls.PanelNC
    Friend WithEvents viTabCurvedPanel As RenlevoControls.PanelCurvedNC
    Friend WithEvents panel15 As RenlevoControls.PanelNC
    Friend WithEvents viHardBottomPanel As RenlevoControls.PanelNC
    Friend WithEvents panel2 As RenlevoControls.PanelNC
    Friend WithEvents formulaWhiteBackPanel As RenlevoControls.PanelNC
    Friend WithEvents formulaGrayBackPanel As RenlevoControls.PanelNC
    Friend WithEvents formulaViewCurvedPanel As RenlevoControls.PanelCurvedNC
    Friend WithEvents formulaContextMenu As System.Windows.Forms.ContextMenuStrip

    Public WithEvents Context_Formula_Cut As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents Context_Formula_Copy As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents Context_Formula_Paste As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents Context_Formula_Separator1 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents Context_Formula_Undo As System.Windows.Forms.ToolStripMenuItem

    Friend WithEvents formulaRedoItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents formulaSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents formulaExpandItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents formulaCollapseItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents windowMenu As System.Windows.Forms.ToolStripMenuItem

    Public WithEvents Menu_Window_PASSHome As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents Menu_Window_Output As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents Menu_Window_OutputGallery As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents Menu_Window_Spreadsheet As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents Menu_Window_Separator2 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents Menu_Window_OutputSaved1 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents Menu_Window_OutputSaved2 As System.Windows.Forms.ToolStripMenuItem

End Class
End Namespace
