Namespace Reporting
Partial Friend NotInheritable Class AnalysisState

    ''' <summary>
    ''' The report title, the procedure's first text (loaded into ColumnNames), as the other Cox
    ''' regression procedures set theirs.
    ''' </summary>
    Private Sub SetHeaderText()
        ChartHelpers.PollForCancel()
        Document.Ptt.Title = ColumnNames(1)
    End Sub

    ''' <summary>
    ''' One residual plot of the fitted model: plot kind kind (1 to 7) against predictor xIndex
    ''' (0 for the plots of the whole model), with its panel and edit slots, added to the plot
    ''' group of wmfNames.
    ''' </summary>
    Private Sub BuildResidualPlot(ByVal xIndex As Integer, ByVal kind As Integer, ByVal panelIndex As Integer, ByVal editIndex As Integer, ByVal plotSize As Integer, ByRef wmfNames As RegressionModule.WmfNameType)
        ' Stand-in: the first commit holds no part of these plots and nothing beside their callers says which residuals each kind plots.
        Throw New NotSupportedException("AnalysisState.BuildResidualPlot")
    End Sub

End Class
End Namespace
