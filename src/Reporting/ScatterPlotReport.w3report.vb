Namespace Reporting
Partial Friend NotInheritable Class ScatterPlotReport

    ''' <summary>
    ''' The report's rulers, 0 to 9, in AutoReportModule.PlainRulers' plain form, set after the
    ''' document is reset and before the first table.
    ''' </summary>
    Private Sub InitializeOutput()
        Rulers = AutoReportModule.PlainRulers(9)
    End Sub

    Private Sub PlotScatterSeries(ByVal xIndex As Integer, ByVal plotType As Integer, ByVal panelIndex As Integer, ByVal editPanelIndex As Integer, ByVal plotOption As Integer)
        ' Stand-in: the first commit holds no part of this step and nothing beside its callers says what it writes or computes.
        Throw New NotSupportedException("ScatterPlotReport.PlotScatterSeries")
    End Sub

    Private Sub PrintDescriptiveTable()
        ' Stand-in: the first commit holds no part of this step and nothing beside its callers says what it writes or computes.
        Throw New NotSupportedException("ScatterPlotReport.PrintDescriptiveTable")
    End Sub

    Private Sub PrintDetailSection()
        ' Stand-in: the first commit holds no part of this step and nothing beside its callers says what it writes or computes.
        Throw New NotSupportedException("ScatterPlotReport.PrintDetailSection")
    End Sub

    Private Sub FormatOutput()
        ' Stand-in: the first commit holds no part of this step and nothing beside its callers says what it writes or computes.
        Throw New NotSupportedException("ScatterPlotReport.FormatOutput")
    End Sub

    Private Sub FitModel()
        ' Stand-in: the first commit holds no part of this step and nothing beside its callers says what it writes or computes.
        Throw New NotSupportedException("ScatterPlotReport.FitModel")
    End Sub

End Class
End Namespace
