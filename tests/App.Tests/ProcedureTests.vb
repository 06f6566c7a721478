''' <summary>
''' The two-sample t-test (procedure 414, TwoSampleReport): a response column and a group column
''' typed into the data window, the procedure window's panel pointing at them, and the report window
''' showing each group's count, mean and standard deviation and the t-test's difference, standard
''' error, t, df and probability.
''' </summary>
Public Class ProcedureTests

    <Fact>
    Public Sub TwoSampleTTestReportsGroupStatisticsAndProbability()
        ' Group 1 holds 4 to 8 and group 2 holds 1 to 5. Each mean is the middle value, 6 and 3;
        ' each sum of squares is 4 + 1 + 0 + 1 + 4 = 10, so each standard deviation is
        ' Sqrt(10 / 4) = 1.5811. The pooled variance is (10 + 10) / 8 = 2.5 and the standard error
        ' of the difference Sqrt(2.5 * (1/5 + 1/5)) = 1, so t = (6 - 3) / 1 = 3 on 8 df. For even
        ' df, P(T > t) = 1/2 - 1/2 * Sqrt(1 - x) * (1 + x/2 + 3x^2/8 + 5x^3/16) with
        ' x = 8 / (8 + 9) = 0.470588: 1/2 - 1/2 * 0.727607 * 1.350910 = 0.0085.
        Dim panel As ZENDEZO.PanelFrm = ProcedureRun.TwoSampleTTestPanel()

        Dim procId As Integer = 414
        Dim newProc As New TwoSampleReport
        newProc.InitializePanel(procId, panel.PanelObjects, panel)
        GlobalSettings.IsProbabilityCalculated = False

        ' The cells of a row stand side by side, as their separators are blank too: group, N, mean,
        ' standard deviation; then difference, standard error, t, df and the probability.
        Dim report As String = GlobalSettings.LastOutputForm.TextControl1.Text
        Assert.Contains("1561.5811", report)
        Assert.Contains("2531.5811", report)
        Assert.Contains("31380.0085", report)
    End Sub

    <Fact>
    Public Sub UnequalVarianceTTestTakesWelchDegreesOfFreedom()
        ' Group 1: n 5, sum of squares 40, so s^2 / n = 10 / 5 = 2; group 2: n 3, sum of squares 6,
        ' so s^2 / n = 3 / 3 = 1. SE = Sqrt(2 + 1) = 1.7321 and t = 3 / 1.7321 = 1.7321. Welch df =
        ' (2 + 1)^2 / (2^2 / 4 + 1^2 / 2) = 9 / 1.5 = 6. For even df, P(T > t) = 1/2 - 1/2 *
        ' Sqrt(1 - x) * (1 + x/2 + 3x^2/8) with x = 6 / (6 + 3) = 2/3: 1/2 - 1/2 * 0.57735 * 1.5 =
        ' 0.066987, and both tails give 0.1340.
        GlobalSettings.PlotTop = -12
        GlobalSettings.PlotRatio = 10 ^ GlobalSettings.PlotTop
        Dim one, two As GroupSequentialModule.MeanType
        Dim result As GroupSequentialModule.Ttest2TwoMeansType
        one.N = 5 : one.Mean = 6 : one.SumSquares = 40 : one.Alpha = 0.05
        two.N = 3 : two.Mean = 3 : two.SumSquares = 6 : two.Alpha = 0.05
        MultiGroupAnalysis.TwoMeansTTest(one, two, result, 0, 0.05, 0.0, 0.0)
        Assert.Equal(1.7321, result.Unequal.SE, 4)
        Assert.Equal(1.7321, result.Unequal.TValue, 4)
        Assert.Equal(6.0, result.Unequal.df, 10)
        Assert.Equal(0.134, result.Unequal.TprobBoth, 4)
        Assert.Equal(0.067, result.Unequal.TprobUpper, 4)
    End Sub

    <Fact>
    Public Sub BootstrapOfTwoGroupsReportsObservedValuesAndBiasCorrection()
        ' Group 1 holds 4 to 8 (mean 6) and group 2 holds 1 to 5 (mean 3), so the observed
        ' difference is 3. The bias-corrected estimate is twice the observed value less the mean of
        ' the resamples: 2 * 3 - 2.926 = 3.074.
        Dim panel As ZENDEZO.PanelFrm = ProcedureRun.TwoSampleTTestPanel()
        ' Procedure 12's own slots beside those of procedure 414's panel: seed 7 (39), the
        ' bootstrap on (102) with 200 samples (105) of one pass each (107) at 95% (110).
        panel.PanelObjects(39).V(0) = "7"
        panel.PanelObjects(102).V(0) = 1
        panel.PanelObjects(105).V(0) = "200"
        panel.PanelObjects(107).V(0) = "1"
        panel.PanelObjects(110).V(0) = "95"

        Dim procId As Integer = 12
        Dim newProc As New BoxPlotBuilder4
        newProc.LoadPanelData(procId, panel.PanelObjects, panel)
        GlobalSettings.IsProbabilityCalculated = False

        ' The difference's table comes first, then each group's mean.
        Dim report As String = GlobalSettings.LastOutputForm.TextControl1.Text
        Assert.Contains("Observed value: 3", report)
        Assert.Contains("Observed value: 6", report)
        Assert.Contains("Mean of the bootstrap distribution: 2.926", report)
        Assert.Contains("Bootstrap bias-corrected estimate: 3.074", report)
    End Sub

    <Fact>
    Public Sub TwoSampleTTestFromSummaryStatisticsReportsStandardErrorsAndLimits()
        ' n 5 and 5, means 6 and 3, standard deviations 2 and 2. Each mean's standard error is
        ' 2 / Sqrt(5) = 0.894427191; t(0.975, 4) = 2.776445 gives 6 -/+ 2.483328 = 3.516672 and
        ' 8.483328. Pooled: SE = 2 * Sqrt(1/5 + 1/5) = 1.264911064 on 8 df, t(0.975, 8) =
        ' 2.306004135, so the difference 3 has limits 3 -/+ 2.916886 = 0.083114 and 5.916886.
        ProcedureRun.TypeRows(New Double(,) {{0}})
        ' The slots procedure 16's entry reads: each group's n, mean and standard deviation (no
        ' standard errors), a zero difference, no equivalence bounds, 95% and the first two tables.
        Dim panel As ZENDEZO.PanelFrm = ProcedureRun.NewPanel(44)
        panel.PanelObjects(1).V(0) = "5"
        panel.PanelObjects(2).V(0) = "6"
        panel.PanelObjects(3).V(0) = "2"
        panel.PanelObjects(4).V(0) = ""
        panel.PanelObjects(5).V(0) = "5"
        panel.PanelObjects(6).V(0) = "3"
        panel.PanelObjects(7).V(0) = "2"
        panel.PanelObjects(8).V(0) = ""
        panel.PanelObjects(9).V(0) = "0"
        panel.PanelObjects(10).V(0) = ""
        panel.PanelObjects(20).V(0) = "95"
        panel.PanelObjects(29).V(0) = 1
        panel.PanelObjects(30).V(0) = 1

        Dim procId As Integer = 16
        Dim newProc As New ReportBuilder10
        newProc.Calculate(procId, panel.PanelObjects, panel)
        GlobalSettings.IsProbabilityCalculated = False

        ' Side by side: n, mean, standard deviation, standard error, limits; then df, difference,
        ' standard error, t quantile and limits.
        Dim report As String = GlobalSettings.LastOutputForm.TextControl1.Text
        Assert.Contains("5620.894427190999916", report)
        Assert.Contains("3.51667200359", report)
        Assert.Contains("831.264911064067", report)
        Assert.Contains("2.306004135204", report)
        Assert.Contains("0.0831098555952", report)
        Assert.Contains("5.9168901444047", report)
    End Sub

End Class
