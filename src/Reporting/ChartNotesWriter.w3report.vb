Namespace Reporting
Partial Friend NotInheritable Class ChartNotesWriter

    ''' <summary>
    ''' The report's rulers, 0 to 15, in AutoReportModule.PlainRulers' plain form, set once after the
    ''' document is reset and before the header and the first pass.
    ''' </summary>
    Private Sub PrepareReportLayout()
        _rulers = AutoReportModule.PlainRulers(15)
    End Sub

    Private Sub WriteStageNotes()
        ' Stand-in: the first commit holds no part of this step and nothing beside its callers says what it writes or computes.
        Throw New NotSupportedException("ChartNotesWriter.WriteStageNotes")
    End Sub

    Private Sub SetRunsUp(ByRef groupIndex As Integer, ByRef pointIndex As Integer, ByRef columnIndex As Integer, ByRef parameters As ChartParameterTypes.QCXbarParmsType, ByRef centerValues(,) As Double, ByRef sigmaTable(,) As Double, ByRef factorMatrix(,) As Double, ByRef rangeValues(,) As Double, ByRef points() As ChartParameterTypes.Xbartype, ByRef ranks() As Integer, ByRef panel As ZENDEZO.PanelFrm)
        ' Stand-in: the first commit holds no part of this step and nothing beside its callers says what it writes or computes.
        Throw New NotSupportedException("ChartNotesWriter.SetRunsUp")
    End Sub

End Class
End Namespace
