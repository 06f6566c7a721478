Namespace ZENDEZO
''' <summary>
''' The bar editor that AppHost hands out. It is not in the first commit, and no job reaches it:
''' PlotRenderer3.EditBar and PlotFormFactory.ResetFormOfType have no caller, and no dialog passes
''' its form type to PlotFormFactory. It holds only the members those callers name, so that they
''' compile.
''' </summary>
Partial Public NotInheritable Class BarsFrm
    Inherits System.Windows.Forms.Form

    Friend _bar As Reporting.LegendStructures.BarType
    Friend _barNumber As Integer
    Friend _title As String
    Friend _value1 As Integer
    Friend _isActive As Boolean = True
    Friend Fill As Reporting.LegendStructures.FillStructure
    Friend ResetValue As Integer

    Public Sub New()
        Me.Name = "BarsFrm"
    End Sub

    Public Sub GhostReset(ByVal mode As Integer)
    End Sub
End Class
End Namespace
