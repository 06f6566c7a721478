Namespace ZENDEZO
Partial Public NotInheritable Class GrdFrm
    Inherits System.Windows.Forms.Form




    Public WithEvents Menu_Edit_ConditionalSearch As System.Windows.Forms.ToolStripMenuItem


    Public WithEvents RecentList As ContextMenuStrip
    Public WithEvents FavoritesList As ContextMenuStrip
    Public WithEvents CurrentsList As ContextMenuStrip

    Private Event UndoRedo As FarPoint.Win.Spread.UndoRedo.UndoRedoEventHandler
End Class
End Namespace
