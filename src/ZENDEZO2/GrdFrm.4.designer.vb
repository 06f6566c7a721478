Namespace ZENDEZO
Partial Public NotInheritable Class GrdFrm
    Inherits System.Windows.Forms.Form

    Friend WithEvents Btn_Filter As RenlevoControls.DropDownButtonOrangeCustomPopup
    Friend WithEvents Btn_Transformation As RenlevoControls.DropDownButtonOrangeCustomPopup
    Friend WithEvents PanelNC223 As RenlevoControls.PanelNC
    Friend WithEvents PanelNC222 As RenlevoControls.PanelNC
    Friend WithEvents PanelNC221 As RenlevoControls.PanelNC

    Friend WithEvents Menu_File_Export_ToR As System.Windows.Forms.ToolStripMenuItem

    Friend WithEvents ToolStripSeparator5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents Menu_File_ExportSubset_ToR As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator21 As System.Windows.Forms.ToolStripSeparator

    Friend WithEvents ToolStripMenuItem4 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents P_537_ExportToR_1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator22 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents P_537_ExportToR As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents Menu_Edit_ConditionalSearch As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents Menu_Data_DataEntrySearch As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents ToolStripSeparator24 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents P_140_DataEntrySearch_3 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents Context_Edit_DataEntrySearch As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents Context_Edit_ConditionalSearch As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Btn_DataEntrySearch As RenlevoControls.ButtonOrange

    Friend WithEvents ToolStripSeparator25 As System.Windows.Forms.ToolStripSeparator

    Public WithEvents RecentList As ContextMenuStrip
    Public WithEvents FavoritesList As ContextMenuStrip
    Public WithEvents CurrentsList As ContextMenuStrip

    Private Event UndoRedo As FarPoint.Win.Spread.UndoRedo.UndoRedoEventHandler
End Class
End Namespace
