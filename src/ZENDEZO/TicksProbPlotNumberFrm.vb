Namespace ZENDEZO
''' <summary>
''' The probability plot axis number editor that AppHost creates. It is not in the first commit, and
''' no job reaches it: the probability plot jobs call the other AxisLabelRenderer.ShowProbPlotDialog
''' (the one taking the plot data), so the overload that shows this form has no caller. It holds
''' only the members that overload names, so that it compiles.
''' </summary>
Partial Public NotInheritable Class TicksProbPlotNumberFrm
    Inherits System.Windows.Forms.Form

    Friend PlotTitle As String
    Friend FirstAxis As Reporting.LegendStructures.AxisParmsType
    Friend SecondAxis As Reporting.LegendStructures.AxisParmsType
    Friend FirstIndex As Integer
    Friend SecondIndex As Integer
    Friend DisplayMode As Integer
    Friend Cancelled As Boolean = True

    Public Sub New()
        Me.Name = "TicksProbPlotNumberFrm"
    End Sub
End Class
End Namespace
