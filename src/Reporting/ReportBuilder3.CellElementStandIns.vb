Namespace Reporting
Partial Friend NotInheritable Class ReportBuilder3

    Private Sub ComputeCells5()
        ' Stand-in: the first commit holds no part of this step and nothing beside its callers says what it writes or computes.
        Throw New NotSupportedException("ReportBuilder3.ComputeCells5")
    End Sub

    Private Sub ComputeCells6()
        ' Stand-in: the first commit holds no part of this step and nothing beside its callers says what it writes or computes.
        Throw New NotSupportedException("ReportBuilder3.ComputeCells6")
    End Sub

    Private Sub ComputeCells7()
        ' Stand-in: the first commit holds no part of this step and nothing beside its callers says what it writes or computes.
        Throw New NotSupportedException("ReportBuilder3.ComputeCells7")
    End Sub

    Private Sub ComputeCellsDefault()
        ' Stand-in: the first commit holds no part of this step and nothing beside its callers says what it writes or computes.
        Throw New NotSupportedException("ReportBuilder3.ComputeCellsDefault")
    End Sub

    Private Sub ReadPrecisionSettings()
        ' Stand-in: the first commit holds no part of this step and nothing beside its callers says what it writes or computes.
        Throw New NotSupportedException("ReportBuilder3.ReadPrecisionSettings")
    End Sub

    Private Sub WriteComparisonReport()
        ' Stand-in: the first commit holds no part of this step and nothing beside its callers says what it writes or computes.
        Throw New NotSupportedException("ReportBuilder3.WriteComparisonReport")
    End Sub

    Private Sub FillCellElement6()
        ' Stand-in: the first commit holds no part of this step and nothing beside its callers says what it writes or computes.
        Throw New NotSupportedException("ReportBuilder3.FillCellElement6")
    End Sub

    Private Sub FillCellElement7()
        ' Stand-in: the first commit holds no part of this step and nothing beside its callers says what it writes or computes.
        Throw New NotSupportedException("ReportBuilder3.FillCellElement7")
    End Sub

    Private Sub FillCellElement8()
        ' Stand-in: the first commit holds no part of this step and nothing beside its callers says what it writes or computes.
        Throw New NotSupportedException("ReportBuilder3.FillCellElement8")
    End Sub

    Private Sub FinishElement6()
        ' Stand-in: the first commit holds no part of this step and nothing beside its callers says what it writes or computes.
        Throw New NotSupportedException("ReportBuilder3.FinishElement6")
    End Sub

End Class
End Namespace
