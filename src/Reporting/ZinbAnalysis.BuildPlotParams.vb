Namespace Reporting
Partial Friend NotInheritable Class ZinbAnalysis

    ''' <summary>
    ''' One diagnostic plot of the fitted model: plot kind kind against predictor xIndex (0 for the
    ''' plots of the whole model), with its panel and edit slots, added to group kind of wmfNames.
    ''' </summary>
    Private Sub BuildPlotParams(ByRef summary As ZENDEZO.ZINBRegSumType, ByRef subModel As ZENDEZO.ZINBSubModelType, ByVal xIndex As Integer, ByVal kind As Integer, ByVal panelIndex As Integer, ByVal editIndex As Integer, ByVal plotSize As Integer, ByRef wmfNames As RegressionModule.WmfNameType)
        ' Stand-in: the first commit holds no part of these plots and nothing beside their callers says which values each kind plots.
        Throw New NotSupportedException("ZinbAnalysis.BuildPlotParams")
    End Sub

End Class
End Namespace
