Namespace ZENDEZO
''' <summary>
''' The 3D tick mark editor that AppHost hands out. It is not in the first commit, and no job reaches
''' it: its one caller, PlotFormFactory.ResetFormOfType, has no caller. It holds only the members that
''' caller names, so that it compiles.
''' </summary>
Partial Public NotInheritable Class Tickmarks3DFrm
    Inherits System.Windows.Forms.Form

    Friend ResetValue As Integer

    Public Sub New()
        Me.Name = "Tickmarks3DFrm"
    End Sub

    Public Sub GhostReset()
    End Sub
End Class
End Namespace
