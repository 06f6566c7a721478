Namespace Reporting
Partial Friend NotInheritable Class ScatterReport

    ''' <summary>
    ''' The report's rulers, 0 to 9 as Rulers is sized, which the tables apply and nothing else
    ''' sets, in AutoReportModule.PlainRulers' plain form, set after the document is reset and
    ''' before the first table, as the twin report ScatterPlotReport sets its own (InitializeOutput).
    ''' </summary>
    Private Sub FillReferenceTable()
        Rulers = AutoReportModule.PlainRulers(9)
    End Sub

    Private Sub RunDataStorageProcedure()
        ' Stand-in: the first commit holds no part of this step and nothing beside its callers says what it writes or computes.
        Throw New NotSupportedException("ScatterReport.RunDataStorageProcedure")
    End Sub

    Private Sub WriteDataRows()
        ' Stand-in: the first commit holds no part of this step and nothing beside its callers says what it writes or computes.
        Throw New NotSupportedException("ScatterReport.WriteDataRows")
    End Sub

    Private Sub PrintFrequencyTable()
        ' Stand-in: the first commit holds no part of this step and nothing beside its callers says what it writes or computes.
        Throw New NotSupportedException("ScatterReport.PrintFrequencyTable")
    End Sub

    Private Sub WriteFooterNotes()
        ' Stand-in: the first commit holds no part of this step and nothing beside its callers says what it writes or computes.
        Throw New NotSupportedException("ScatterReport.WriteFooterNotes")
    End Sub

    Private Sub BuildScatterPlot(ByVal xIndex As Integer, ByVal plotType As Integer, ByVal panelIndex As Integer, ByVal editPanelIndex As Integer, ByVal plotOption As Integer, ByRef plotNumber As Integer, ByRef plotNames() As String)
        ' Stand-in: the first commit holds no part of this step and nothing beside its callers says what it writes or computes.
        Throw New NotSupportedException("ScatterReport.BuildScatterPlot")
    End Sub

End Class
End Namespace
