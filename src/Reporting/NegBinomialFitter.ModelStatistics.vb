Namespace Reporting
Partial Friend NotInheritable Class NegBinomialFitter

    ''' <summary>
    ''' The goodness-of-fit table, laid out as the Poisson regression's (LikelihoodCalculator2
    ''' WriteIntroSection): the Pearson chi-square and the deviance (twice the half-deviance sum
    ''' DevP the fit accumulates), each on SumWeights less the active terms as degrees of freedom,
    ''' with its upper-tail chi-square probability, and the footnote.
    ''' </summary>
    Private Sub WriteModelStatistics(ByRef d As ZENDEZO.NBRegSumType, ByRef e As ZENDEZO.NBSubModelType)
        Dim df As Double = d.SumWeights - e.NumActiveXs
        Dim deviance As Double = d.DevP + d.DevP
        Dim pearsonProb As Double = 1 - DistributionFunctions.ChiSquareCdf(d.Pearson, df)
        Dim devianceProb As Double = 1 - DistributionFunctions.ChiSquareCdf(deviance, df)

        ChartHelpers.PollForCancel()
        AutoReportModule.SetReportTitleOnly(StringTable.ReadString(659380), 0, _reportDocument)
        AutoReportModule.Invoke(StringTable.ReadString(301959), 0, StringTable.ReadString(818300), 0, StringTable.ReadString(918865), 0, StringTable.ReadString(828110), 0, _reportDocument)
        AutoReportModule.AppendValues(StringTable.ReadString(828940), 0, df, _defaultAlignment, ListSamples.FormatNumberValue(d.Pearson, _formatStrings(3)), _defaultAlignment, ListSamples.FormatNumberValue(pearsonProb, _formatStrings(5)), _defaultAlignment, _reportDocument, "", 0)
        AutoReportModule.AppendValues(StringTable.ReadString(1291601), 0, df, _defaultAlignment, ListSamples.FormatNumberValue(deviance, _formatStrings(3)), _defaultAlignment, ListSamples.FormatNumberValue(devianceProb, _formatStrings(5)), _defaultAlignment, _reportDocument, "", 0)
        AutoReportModule.AddFooterText(StringTable.ReadString(1291624), 0, _reportDocument, 0)
        AutoReportModule.ApplyKeepTogetherLayout(_reportDocument, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
    End Sub

    ''' <summary>
    ''' One diagnostic plot of the fitted model: plot kind kind against predictor xIndex (0 for the
    ''' plots of the whole model), with its panel and edit slots, added to group kind of plots.
    ''' </summary>
    Private Sub BuildPlotArgs(ByRef d As ZENDEZO.NBRegSumType, ByRef e As ZENDEZO.NBSubModelType, ByVal xIndex As Integer, ByVal kind As Integer, ByVal panelIndex As Integer, ByVal editIndex As Integer, ByVal plotSize As Integer, ByRef plots As RegressionModule.WmfNameType)
        ' Stand-in: the first commit holds no part of these plots and nothing beside their callers says which values each kind plots.
        Throw New NotSupportedException("NegBinomialFitter.BuildPlotArgs")
    End Sub

End Class
End Namespace
