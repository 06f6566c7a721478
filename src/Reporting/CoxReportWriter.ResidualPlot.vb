Namespace Reporting
Partial Friend NotInheritable Class CoxReportWriter

    ''' <summary>
    ''' The report title, the procedure's first text (loaded into _footnotes), as CoxAnalysis and
    ''' the other procedures set theirs.
    ''' </summary>
    Private Sub SetPageHeader()
        ChartHelpers.PollForCancel()
        _heResult.Ptt.Title = _footnotes(1)
    End Sub

    ''' <summary>
    ''' One residual plot of the fitted model: plot kind kind (2 to 7) against predictor xIndex
    ''' (0 for the plots of the whole model), with its panel and edit slots, added to the plot
    ''' group of wmfNames.
    ''' </summary>
    Private Sub BuildResidualPlot(ByVal xIndex As Integer, ByVal kind As Integer, ByVal panelIndex As Integer, ByVal editIndex As Integer, ByVal plotSize As Integer, ByRef wmfNames As RegressionModule.WmfNameType)
        ' Stand-in: the first commit holds no part of these plots and nothing beside their callers says which residuals each kind plots.
        Throw New NotSupportedException("CoxReportWriter.BuildResidualPlot")
    End Sub

End Class
End Namespace
