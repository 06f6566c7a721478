Namespace Reporting
''' <summary>
''' The tests and intervals of the paired-proportions equivalence and non-inferiority report
''' (PanelReportBuilder2) and the decision text of each test row.
''' </summary>
Module HypothesisMetrics

    Public Sub ComputeHypothesisMetrics(ByRef results As Calculation.ResultSet)
        ' Stand-in: the first commit holds no part of these computations and nothing beside the caller says which statistics fill each test and interval.
        Throw New NotSupportedException("HypothesisMetrics.ComputeHypothesisMetrics")
    End Sub

    Public Sub ChooseLabel(ByVal sided As Integer, ByVal probability As Double, ByVal alpha As Double, ByRef title As String, ByRef label As String, ByRef conclusion As String, ByRef prob As Double)
        ' Stand-in: the first commit holds no part of this step and nothing beside its caller says which decision texts it chooses.
        Throw New NotSupportedException("HypothesisMetrics.ChooseLabel")
    End Sub

End Module
End Namespace
