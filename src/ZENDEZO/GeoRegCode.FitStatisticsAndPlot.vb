Namespace ZENDEZO
Partial Public NotInheritable Class GeoRegCode

    ''' <summary>
    ''' The goodness-of-fit table, laid out as the Poisson regression's (LikelihoodCalculator2
    ''' WriteIntroSection): the Pearson chi-square and the deviance (twice the half-deviance sum
    ''' DevP the fit accumulates), each on SumWeights less the active terms as degrees of freedom,
    ''' with its upper-tail chi-square probability, and the footnote.
    ''' </summary>
    Private Sub WriteFitStatistics(ByRef PD As GeoRegSumType, ByRef WD As GeoSubModelType)
        Dim df As Double = PD.SumWeights - WD.NumActiveXs
        Dim deviance As Double = PD.DevP + PD.DevP
        Dim pearsonProb As Double = 1 - DistributionFunctions.ChiSquareCdf(PD.Pearson, df)
        Dim devianceProb As Double = 1 - DistributionFunctions.ChiSquareCdf(deviance, df)

        ChartHelpers.PollForCancel()
        AutoReportModule.SetReportTitleOnly(StringTable.ReadString(659380), 0, ReportBuffer)
        AutoReportModule.Invoke(StringTable.ReadString(301959), 0, StringTable.ReadString(818300), 0, StringTable.ReadString(918865), 0, StringTable.ReadString(828110), 0, ReportBuffer)
        AutoReportModule.AppendValues(StringTable.ReadString(828940), 0, df, ReportStyle, ListSamples.FormatNumberValue(PD.Pearson, FormatStrings(3)), ReportStyle, ListSamples.FormatNumberValue(pearsonProb, FormatStrings(5)), ReportStyle, ReportBuffer, "", 0)
        AutoReportModule.AppendValues(StringTable.ReadString(1291601), 0, df, ReportStyle, ListSamples.FormatNumberValue(deviance, FormatStrings(3)), ReportStyle, ListSamples.FormatNumberValue(devianceProb, FormatStrings(5)), ReportStyle, ReportBuffer, "", 0)
        AutoReportModule.AddFooterText(StringTable.ReadString(1291624), 0, ReportBuffer, 0)
        AutoReportModule.ApplyKeepTogetherLayout(ReportBuffer, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
    End Sub

    ''' <summary>
    ''' One diagnostic plot of the fitted model: plot kind kind against predictor xIndex (0 for the
    ''' plots of the whole model), with its panel and edit slots, added to group kind of wmfNames.
    ''' </summary>
    Private Sub ShowPlot(ByRef PD As GeoRegSumType, ByRef WD As GeoSubModelType, ByVal xIndex As Integer, ByVal kind As Integer, ByVal panelIndex As Integer, ByVal editIndex As Integer, ByVal plotSize As Integer, ByRef wmfNames As RegressionModule.WmfNameType)
        ' Stand-in: the first commit holds no part of these plots and nothing beside their callers says which values each kind plots.
        Throw New NotSupportedException("GeoRegCode.ShowPlot")
    End Sub

End Class
End Namespace
