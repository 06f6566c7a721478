Namespace Reporting
Partial Friend NotInheritable Class AppraisalRatioReport

    Private Sub NextGroupIndex()
        ' Stand-in: the first commit holds no part of this step and nothing beside its caller says what it does.
        Throw New NotSupportedException("AppraisalRatioReport.NextGroupIndex")
    End Sub

    Private Sub WriteFootnotes()
        ' Stand-in: the first commit holds no part of this step and nothing beside its caller says what it does.
        Throw New NotSupportedException("AppraisalRatioReport.WriteFootnotes")
    End Sub

    Private Sub ResetColors()
        ' Stand-in: the first commit holds no part of this step and nothing beside its caller says what it does.
        Throw New NotSupportedException("AppraisalRatioReport.ResetColors")
    End Sub

    ''' <summary>
    ''' The report's rulers, 0 to 18 (as declared), in AutoReportModule.PlainRulers' plain form.
    ''' </summary>
    Private Sub SetRulers()
        Rulers = AutoReportModule.PlainRulers(18)
    End Sub

    Private Sub CheckData()
        ' Stand-in: the first commit holds no part of this step and nothing beside its caller says what it does.
        Throw New NotSupportedException("AppraisalRatioReport.CheckData")
    End Sub

    Private Sub LoadInputs()
        ' Stand-in: the first commit holds no part of this step and nothing beside its caller says what it does.
        Throw New NotSupportedException("AppraisalRatioReport.LoadInputs")
    End Sub

    Private Sub BuildTitle()
        ' Stand-in: the first commit holds no part of this step and nothing beside its caller says what it does.
        Throw New NotSupportedException("AppraisalRatioReport.BuildTitle")
    End Sub

    Private Sub BuildReport4()
        ' Stand-in: the first commit holds no part of this step and nothing beside its caller says what it does.
        Throw New NotSupportedException("AppraisalRatioReport.BuildReport4")
    End Sub

    Private Sub BuildReport3()
        ' Stand-in: the first commit holds no part of this step and nothing beside its caller says what it does.
        Throw New NotSupportedException("AppraisalRatioReport.BuildReport3")
    End Sub

    Private Sub BuildAlternateReport()
        ' Stand-in: the first commit holds no part of this step and nothing beside its caller says what it does.
        Throw New NotSupportedException("AppraisalRatioReport.BuildAlternateReport")
    End Sub

    Private Sub PrepareCurrentGroup()
        ' Stand-in: the first commit holds no part of this step and nothing beside its caller says what it does.
        Throw New NotSupportedException("AppraisalRatioReport.PrepareCurrentGroup")
    End Sub

    Private Sub BuildSummaryRows()
        ' Stand-in: the first commit holds no part of this step and nothing beside its caller says what it does.
        Throw New NotSupportedException("AppraisalRatioReport.BuildSummaryRows")
    End Sub

    Private Sub ComputeCurrentIndex()
        ' Stand-in: the first commit holds no part of this step and nothing beside its caller says what it does.
        Throw New NotSupportedException("AppraisalRatioReport.ComputeCurrentIndex")
    End Sub

    Private Sub ClearRowValues()
        ' Stand-in: the first commit holds no part of this step and nothing beside its caller says what it does.
        Throw New NotSupportedException("AppraisalRatioReport.ClearRowValues")
    End Sub

End Class
End Namespace
