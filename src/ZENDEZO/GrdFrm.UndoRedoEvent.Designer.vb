Namespace ZENDEZO
Partial Public NotInheritable Class GrdFrm
    Inherits System.Windows.Forms.Form







    Private Event UndoRedo As FarPoint.Win.Spread.UndoRedo.UndoRedoEventHandler
End Class
End Namespace
