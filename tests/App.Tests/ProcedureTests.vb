''' <summary>
''' The two-sample t-test (procedure 414, TwoSampleReport): a response column and a group column
''' typed into the data window, the procedure window's panel pointing at them, and the report window
''' showing each group's count, mean and standard deviation and the t-test's difference, standard
''' error, t, df and probability. The same panel runs the two-sample tests against a margin
''' (non-inferiority 316, BoxPlotReport; equivalence 317, BoxPlotBuilder); the paired tests
''' against a margin (equivalence 312, TTestPairedEq; non-inferiority 313, TTestPairedNI) and the
''' Bland-Altman limits of agreement (307, BlandAltmanReport) read two columns of pairs. The
''' two correlated proportions (339, Props2corr2014) take a paired two-by-two table typed into
''' the panel.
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
    Public Sub SquaredRanksVarianceTestPassesOverAnEmptyGroup()
        ' Groups 1, 2, 3, 4 and 2, 4, 6, 8 with an empty group between them, groups of at most
        ' 500 values as the options window allows. The deviations from the group means, .5 .5 1.5
        ' 1.5 and 1 1 3 3, rank 1.5, 3.5, 5.5 and 7.5 in pairs, so the squared ranks sum to 65 and
        ' 137 of 202, with fourth powers 8468.5: T = (65^2/4 + 137^2/4 - 8 * 25.25^2) / ((8468.5 -
        ' 8 * 25.25^2) / 7) = 648 / 481.142857 = 1.346793 on 2 df, probability Exp(-T/2) = 0.510.
        GlobalSettings.MaximumRowHeight = 500
        Dim data(3, 4) As Double
        Dim counts() As Integer = {0, 4, 0, 4}
        For i As Integer = 1 To 4
            data(1, i) = i
            data(3, i) = 2 * i
        Next
        Dim result As GroupSequentialModule.EqualVarianceType
        result.Alpha = 0.05
        MultiGroupAnalysis.EqualVarianceTest(3, data, counts, result)
        Assert.Equal(1.346793, result.FRatio, 6)
        Assert.Equal(0.51, result.FProb, 3)
    End Sub

    <Fact>
    Public Sub TwoSampleNonInferiorityTestShiftsTheDifferenceByTheMargin()
        ' The groups of TwoSampleTTestPanel: difference 6 - 3 = 3, standard error 1 on 8 df. A
        ' margin of 4 puts the bound at -4, so t = (3 + 4) / 1 = 7 and P(T8 > 7) = 5.6319275E-05.
        Dim panel As ZENDEZO.PanelFrm = ProcedureRun.TwoSampleTTestPanel()
        panel.PanelObjects(69).V(0) = "4"

        Dim procId As Integer = 316
        Dim newProc As New BoxPlotReport
        newProc.RunBreakAnalysis(procId, panel.PanelObjects, panel)
        GlobalSettings.IsProbabilityCalculated = False

        ' The test row's cells side by side: margin, difference, standard error, t, df, probability.
        Dim report As String = GlobalSettings.LastOutputForm.TextControl1.Text
        Assert.Contains("431785.631927456", report)
    End Sub

    <Fact>
    Public Sub TwoSampleEquivalenceTestTakesTheLargerOfItsTwoOneSidedProbabilities()
        ' The same groups with equivalence limits -4 and 4: the lower test gives t = 7 and
        ' P(T8 > 7) = 5.6319275E-05; the upper test gives t = (3 - 4) / 1 = -1 and P(T8 < -1) =
        ' 0.17329675, which is also the probability of the equivalence test.
        Dim panel As ZENDEZO.PanelFrm = ProcedureRun.TwoSampleTTestPanel()
        panel.PanelObjects(69).V(0) = "4"

        Dim procId As Integer = 317
        Dim newProc As New BoxPlotBuilder
        newProc.InitializePanel(procId, panel.PanelObjects, panel)
        GlobalSettings.IsProbabilityCalculated = False

        Dim report As String = GlobalSettings.LastOutputForm.TextControl1.Text
        Assert.Contains("-431785.631927456", report)
        Assert.Contains("431-180.1732967535", report)
    End Sub

    <Fact>
    Public Sub PairedEquivalenceTestRunsBothOneSidedTestsOnTheDifferences()
        ' Pairs (10, 9), (12, 12), (14, 12), (16, 15), (18, 17): differences 1, 0, 2, 1, 1 with
        ' mean 1 and standard deviation Sqrt(2 / 4) = 0.70710678, standard error 0.31622777 on
        ' 4 df. Against the limits -3 and 3: t = 4 / 0.31622777 = 12.649111 with P(T4 > t) =
        ' 0.00011246023, and t = -2 / 0.31622777 = -6.3245553 with P(T4 < t) = 0.0015991011.
        Dim panel As ZENDEZO.PanelFrm = PairedMarginPanel()

        Dim procId As Integer = 312
        Dim newProc As New TTestPairedEq
        newProc.RunAnalysis(procId, panel.PanelObjects, panel)
        GlobalSettings.IsProbabilityCalculated = False

        ' Rows of the test table: bound, mean difference, standard error, t, probability.
        Dim report As String = GlobalSettings.LastOutputForm.TextControl1.Text
        Assert.Contains("10.70710678118654", report)
        Assert.Contains("10.3162277660168", report)
        Assert.Contains("12.649110640673", report)
        Assert.Contains("0.000112460232219", report)
        Assert.Contains("-6.3245553203367", report)
        Assert.Contains("0.0015991010761", report)
    End Sub

    <Fact>
    Public Sub PairedNonInferiorityTestTakesTheBoundTheMarginBelowZero()
        ' The pairs above with a margin of 3, higher values better: the bound is -3, so the one
        ' test is t = 12.649111 with P(T4 > t) = 0.00011246023, and no upper test is written.
        Dim panel As ZENDEZO.PanelFrm = PairedMarginPanel()

        Dim procId As Integer = 313
        Dim newProc As New TTestPairedNI
        newProc.RunBlandAltmanAnalysis(procId, panel.PanelObjects, panel)
        GlobalSettings.IsProbabilityCalculated = False

        Dim report As String = GlobalSettings.LastOutputForm.TextControl1.Text
        Assert.Contains("-310.3162277660168", report)
        Assert.Contains("12.649110640673", report)
        Assert.Contains("0.000112460232219", report)
        Assert.DoesNotContain("-6.3245553203367", report)
    End Sub

    <Fact>
    Public Sub BlandAltmanLimitsOfAgreementCarryTheirOwnConfidenceLimits()
        ' Method A 10 12 14 16 18 and method B 11 12 16 15 20: differences -1 0 -2 1 -2, mean
        ' -0.8, variance 6.8 / 4 = 1.7 (SD 1.3038405). The lower limit of agreement is -0.8 -
        ' 1.96 * 1.3038405 = -3.3555273; its standard error Sqrt(s^2 / n + 1.96^2 s^2 /
        ' (2 (n - 1))) = Sqrt(0.34 + 0.81634) = 1.0753325, and with t(0.975, 4) = 2.7764451 its
        ' lower confidence limit is -3.3555273 - 2.9856017 = -6.3411290.
        ProcedureRun.TypeColumns({10, 12, 14, 16, 18}, {11, 12, 16, 15, 20})
        ' The slots panel 307 (DialogLayouts2) fills and its entry reads: one set of pairs (14),
        ' methods in columns 1 and 2 (16, 17), 95% limits (53), 1.96 standard deviations (51),
        ' alpha 0.05 (41), the descriptive, agreement and normality tables (21, 22, 40).
        Dim panel As ZENDEZO.PanelFrm = ProcedureRun.NewPanel(69)
        panel.PanelObjects(16).V(0) = "1"
        panel.PanelObjects(17).V(0) = "2"
        panel.PanelObjects(53).V(0) = "95"
        panel.PanelObjects(51).V(0) = "1.96"
        panel.PanelObjects(41).V(0) = "0.05"
        For Each checkSlot As Integer In {21, 22, 40}
            panel.PanelObjects(checkSlot).V(0) = 1
        Next

        Dim procId As Integer = 307
        Dim newProc As New BlandAltmanReport
        newProc.GenerateReport(procId, panel.PanelObjects, panel)
        GlobalSettings.IsProbabilityCalculated = False

        ' The lower limit row: N, limit, its standard error, lower confidence limit.
        Dim report As String = GlobalSettings.LastOutputForm.TextControl1.Text
        Assert.Contains("5-3.3555273428394", report)
        Assert.Contains("1.0753325067159", report)
        Assert.Contains("-6.341129017570", report)
    End Sub

    <Fact>
    Public Sub BlandAltmanWithOneReadingPerMethodKeepsTheLimitsStandardError()
        ' The pairs above read as two sets of readings (layout 1), one reading of each method per
        ' subject: every subject mean is its reading (Mh 1), so the within-subject terms add
        ' nothing to the limit's variance and its standard error stays Sqrt(1.7 / 5 + 1.7^2 / 4 *
        ' 1.959964^2 / (2 * 1.7)) = 1.0753197, not 0 / 0.
        ProcedureRun.TypeColumns({10, 12, 14, 16, 18}, {11, 12, 16, 15, 20})
        Dim panel As ZENDEZO.PanelFrm = ProcedureRun.NewPanel(69)
        panel.PanelObjects(14).V(0) = 1
        panel.PanelObjects(2).V(0) = "1"
        panel.PanelObjects(3).V(0) = "2"
        panel.PanelObjects(53).V(0) = "95"
        panel.PanelObjects(51).V(0) = "1.96"
        panel.PanelObjects(41).V(0) = "0.05"
        For Each checkSlot As Integer In {21, 22, 40}
            panel.PanelObjects(checkSlot).V(0) = 1
        Next

        Dim procId As Integer = 307
        Dim newProc As New BlandAltmanReport
        newProc.GenerateReport(procId, panel.PanelObjects, panel)
        GlobalSettings.IsProbabilityCalculated = False

        Dim report As String = GlobalSettings.LastOutputForm.TextControl1.Text
        Assert.DoesNotContain("NaN", report)
        Assert.Contains("1.07531", report)
    End Sub

    <Fact>
    Public Sub PairedProportionsTestTakesMcNemarsChiSquareOfTheDiscordantPairs()
        ' A paired two-by-two table typed into the panel: 10 pairs yes/yes, 30 yes/no, 20 no/yes
        ' and 40 no/no. The proportions are (10 + 30) / 100 = 0.4 and (10 + 20) / 100 = 0.3, so the
        ' difference is 0.1. McNemar's chi-square on the discordant pairs is (30 - 20)^2 / (30 +
        ' 20) = 2 on 1 df, P(chi-square > 2) = erfc(1) = 0.15729920705.
        ProcedureRun.TypeColumns()
        ' The slots panel 339 (ScreenBuilder2) fills and its entry reads: the four cells (1 and 2
        ' the first column, 3 and 4 the second), 95% limits (5), alpha 0.05 (6), a zero
        ' difference (470), a ratio of 1 (473) and the McNemar row (476).
        Dim panel As ZENDEZO.PanelFrm = ProcedureRun.NewPanel(520)
        panel.PanelObjects(1).V(0) = "10"
        panel.PanelObjects(2).V(0) = "20"
        panel.PanelObjects(3).V(0) = "30"
        panel.PanelObjects(4).V(0) = "40"
        panel.PanelObjects(5).V(0) = "95"
        panel.PanelObjects(6).V(0) = "0.05"
        panel.PanelObjects(473).V(0) = "1"
        panel.PanelObjects(476).V(0) = 1

        Dim procId As Integer = 339
        Dim newProc As New ZENDEZO.Props2corr2014
        newProc.RunBreakAnalysis(procId, panel.PanelObjects, panel)
        GlobalSettings.IsProbabilityCalculated = False

        ' The McNemar row's cells side by side: the two proportions, their difference, the
        ' chi-square and its probability.
        Dim report As String = GlobalSettings.LastOutputForm.TextControl1.Text
        Assert.Contains("0.40.30.120.1572992070503", report)
    End Sub

    ''' <summary>
    ''' The paired tests' data and panel (TTestMarginReport's slots, PageBuilder2 cases 312 and
    ''' 313): pairs (10, 9), (12, 12), (14, 12), (16, 15), (18, 17) in columns 1 and 2, a margin
    ''' of 3 with higher values better, 95% limits, alpha 0.05, the descriptive statistics and
    ''' the test.
    ''' </summary>
    Private Shared Function PairedMarginPanel() As ZENDEZO.PanelFrm
        ProcedureRun.TypeColumns({10, 12, 14, 16, 18}, {9, 12, 12, 15, 17})
        Dim panel As ZENDEZO.PanelFrm = ProcedureRun.NewPanel(64)
        panel.PanelObjects(16).V(0) = "1"
        panel.PanelObjects(17).V(0) = "2"
        panel.PanelObjects(45).V(0) = "3"
        panel.PanelObjects(53).V(0) = "95"
        panel.PanelObjects(46).V(0) = "0.05"
        panel.PanelObjects(41).V(0) = "0.05"
        panel.PanelObjects(21).V(0) = 1
        panel.PanelObjects(22).V(0) = 1
        Return panel
    End Function

    ''' <summary>
    ''' The t-tests against a margin (TTestMarginReport, as PanelFrm dispatches 410 TTestPairedSup,
    ''' 411 TTest1NI, 412 TTest1Sup and 413 TTest1Eq): column 1 holds 5, 7, 6, 9, 8 and column 2
    ''' 4, 5, 5, 6, 5; the panel gives the variable (16), the reference mean 5 or, paired, the
    ''' second column (17), the first direction (2 = 0: higher is better), the margin 1 (45), alpha
    ''' 0.05 (46), 95% limits (53), the descriptive statistics (21) and t-test (22) sections, the
    ''' first entry of each number format list.
    ''' </summary>
    <Theory>
    <InlineData(410, "120.4472135954999582.2360679774997940.0445046712500408]")>
    <InlineData(411, "-120.7071067811865484.2426406871192840.00661779978184107]")>
    <InlineData(412, "120.7071067811865481.4142135623730940.115099820540242]")>
    <InlineData(413, "-120.7071067811865481.4142135623730940.884900179459758]")>
    Public Sub MarginTTestReportsTheDifferenceAgainstItsBound(ByVal procId As Integer, ByVal testRow As String)
        ' Column 1: mean 7, standard deviation Sqrt(10 / 4) = 1.5811388, error 0.7071068; against
        ' the reference 5 the difference is 2 on 4 df. Non-inferiority tests it above -1:
        ' t = 3 / 0.7071068 = 4.2426407, P(T > t) = 0.0066178; superiority above +1: t = 1.4142136,
        ' P = 0.1150998; equivalence also below +1: P(T < 1.4142136) = 0.8849002. Paired, the
        ' differences 1, 2, 1, 3, 3 have mean 2, deviation 1 and error 1 / Sqrt(5) = 0.4472136:
        ' t = 1 / 0.4472136 = 2.2360680, P = 0.0445047. P(T > t) on 4 df is
        ' 1/2 I(4 / (4 + t^2); 2, 1/2) (mpmath's betainc). Cells: bound, difference, error, t, df,
        ' probability; the sample's row: n, mean, deviation, error, t(0.975; 4), limits.
        ProcedureRun.TypeColumns({5, 7, 6, 9, 8}, {4, 5, 5, 6, 5})
        Dim panel As ZENDEZO.PanelFrm = ProcedureRun.NewPanel(80)
        panel.PanelObjects(16).V(0) = "1"
        panel.PanelObjects(17).V(0) = If(procId = 410, "2", "5")
        panel.PanelObjects(45).V(0) = "1"
        panel.PanelObjects(46).V(0) = "0.05"
        panel.PanelObjects(53).V(0) = "95"
        panel.PanelObjects(21).V(0) = 1
        panel.PanelObjects(22).V(0) = 1

        Select Case procId
            Case 410
                Dim newProc As New TTestPairedSup
                newProc.RunAnalysis(procId, panel.PanelObjects, panel)
            Case 411
                Dim newProc As New TTest1NI
                newProc.BuildReport(procId, panel.PanelObjects, panel)
            Case 412
                Dim newProc As New TTest1Sup
                newProc.RunAnalysis(procId, panel.PanelObjects, panel)
            Case 413
                Dim newProc As New TTest1Eq
                newProc.RunAnalysis(procId, panel.PanelObjects, panel)
        End Select
        GlobalSettings.IsProbabilityCalculated = False

        Dim report As String = GlobalSettings.LastOutputForm.TextControl1.Text
        Assert.Contains("571.581138830084190.7071067811865482.776445105197755.036756838522478.96324316147753]", report)
        Assert.Contains(testRow, report)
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
    Public Sub BootstrapOfOneSampleWithoutGroupsGivesTheReportWindowBack()
        ' Procedure 12 with the response column alone and no group column: one sample gives no
        ' pair to compare, so the run ends early, but the report window it disabled at the start
        ' is enabled again.
        Dim panel As ZENDEZO.PanelFrm = ProcedureRun.TwoSampleTTestPanel()
        panel.PanelObjects(126).V(0) = ""
        panel.PanelObjects(39).V(0) = "7"
        panel.PanelObjects(102).V(0) = 1
        panel.PanelObjects(105).V(0) = "200"
        panel.PanelObjects(107).V(0) = "1"
        panel.PanelObjects(110).V(0) = "95"

        Dim procId As Integer = 12
        Dim newProc As New BoxPlotBuilder4
        newProc.LoadPanelData(procId, panel.PanelObjects, panel)
        GlobalSettings.IsProbabilityCalculated = False

        Assert.True(GlobalSettings.LastOutputForm.Enabled)
    End Sub

    <Fact>
    Public Sub TwoSampleTTestFromSummaryStatisticsReportsStandardErrorsAndLimits()
        ' n 5 and 5, means 6 and 3, standard deviations 2 and 2. Each mean's standard error is
        ' 2 / Sqrt(5) = 0.894427191; t(0.975, 4) = 2.776445 gives 6 -/+ 2.483328 = 3.516672 and
        ' 8.483328. Pooled: SE = 2 * Sqrt(1/5 + 1/5) = 1.264911064 on 8 df, t(0.975, 8) =
        ' 2.306004135, so the difference 3 has limits 3 -/+ 2.916886 = 0.083114 and 5.916886.
        ProcedureRun.TypeColumns({0})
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
