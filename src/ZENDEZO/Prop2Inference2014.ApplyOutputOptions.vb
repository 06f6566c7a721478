Namespace ZENDEZO
Partial Public NotInheritable Class Prop2Inference2014

    ''' <summary>
    ''' The report group written before ApplyPendingChanges' rows 61 to 174 and ProcessOptions'
    ''' odds-ratio rows: by its place, the difference rows HypothesisReport.BuildReportRow writes
    ''' for the lower row numbers.
    ''' </summary>
    Private Sub ApplyOutputOptions()
        ' Stand-in: the first commit holds no part of this step, and no option field says which of the lower rows it writes.
        Throw New NotSupportedException("Prop2Inference2014.ApplyOutputOptions")
    End Sub

End Class
End Namespace
