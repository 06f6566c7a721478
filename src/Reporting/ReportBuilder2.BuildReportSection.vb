Namespace Reporting
Partial Module ReportBuilder2

    ''' <summary>
    ''' Writes one section of the mixed-model report: step -3 before the model search, steps 0 to
    ''' 60 one per searched model, -5 and -6 as the closing sections (AnalysisRunner, ModelRunner,
    ''' LinearModelReport).
    ''' </summary>
    Public Sub BuildReportSection(ByVal sectionStep As Integer, ByRef state As MixedModelData.ModelState, ByRef header As Reporting2.HeType, ByRef rulers() As Reporting2.RulerType, ByRef sectionNames() As String, ByRef panel As ZENDEZO.PanelFrm)
        ' Stand-in: the first commit holds no part of the mixed-model section writer and nothing beside its callers says what each of its 60 sections holds.
        Throw New NotSupportedException("ReportBuilder2.BuildReportSection")
    End Sub

End Module
End Namespace
