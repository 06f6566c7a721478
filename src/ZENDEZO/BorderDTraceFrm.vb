Namespace ZENDEZO
''' <summary>
''' The border density trace editor that AppHost hands out. It is not in the first commit, and no
''' job reaches it: PlotRenderer3.EditBorderDTrace has no caller, and no dialog passes its form type
''' to PlotFormFactory. It holds only the members those callers name, so that they compile.
''' </summary>
Partial Public NotInheritable Class BorderDTraceFrm
    Inherits System.Windows.Forms.Form

    Friend _borderDTrace As Reporting.LegendStructures.BorderDTraceType
    Friend _title As String
    Friend _value1 As Integer
    Friend _isActive As Boolean = True
    Friend LineGroups As Reporting.LegendStructures.LineGroupsStructure
    Friend Fill As Reporting.LegendStructures.FillStructure

    Public Sub New()
        Me.Name = "BorderDTraceFrm"
    End Sub

    Public Sub GhostReset()
    End Sub
End Class
End Namespace
