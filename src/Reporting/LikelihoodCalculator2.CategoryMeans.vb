Namespace Reporting
Partial Friend NotInheritable Class LikelihoodCalculator2

    ''' <summary>
    ''' The term tests asked for by panel item 197 when no subset search ran: the likelihood-ratio
    ''' table of the model's terms (WriteLikelihoodTable, which nothing else starts), the table the
    ''' other count regressions write at this place (WriteTermTests).
    ''' </summary>
    Private Sub WriteCategoryMeans()
        WriteLikelihoodTable()
    End Sub

    ''' <summary>
    ''' One diagnostic plot of the fitted model: plot kind kind against predictor xIndex (0 for the
    ''' plots of the whole model), with its panel and edit slots, added to group kind of plots.
    ''' </summary>
    Private Sub BuildPlotData(ByVal xIndex As Integer, ByVal kind As Integer, ByVal panelIndex As Integer, ByVal editIndex As Integer, ByVal plotSize As Integer, ByRef plots As RegressionModule.WmfNameType)
        ' Stand-in: the first commit holds no part of these plots and nothing beside their callers says which values each kind plots.
        Throw New NotSupportedException("LikelihoodCalculator2.BuildPlotData")
    End Sub

End Class
End Namespace
