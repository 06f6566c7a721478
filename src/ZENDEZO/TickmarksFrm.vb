Namespace ZENDEZO
''' <summary>
''' The tick mark editor that AppHost hands out. It is not in the first commit, and no job reaches
''' it: its one caller, PlotFormFactory.ApplyFillStructure, has no caller. It holds only the members
''' that caller names, so that it compiles.
''' </summary>
Partial Public NotInheritable Class TickmarksFrm
    Inherits System.Windows.Forms.Form

    Friend Fill As Reporting.LegendStructures.FillStructure

    Public Sub New()
        Me.Name = "TickmarksFrm"
    End Sub

    Public Sub GhostReset()
    End Sub
End Class
End Namespace
