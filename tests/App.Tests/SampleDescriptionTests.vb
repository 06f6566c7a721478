''' <summary>
''' The one-sample procedures of the procedure window that describe or test one column, as
''' PanelFrm dispatches them: Grubbs' outlier test (311, OutlierTests), the normality tests (331,
''' NormalityTestsType), the stem-and-leaf plot (319, StemLeafClass) and the runs test (334,
''' SummaryReport), each reading a column typed into the data window and writing its report.
''' </summary>
Public Class SampleDescriptionTests

    <Fact>
    Public Sub OutlierTestFlagsTheExtremeValueWithGrubbsStatistic()
        ' 1 to 6 and 30: mean 51 / 7 = 7.2857143, sum of squares 619.42857, standard deviation
        ' Sqrt(619.42857 / 6) = 10.160615, so G = (30 - 7.2857143) / 10.160615 = 2.2355227. Its
        ' t on n - 2 = 5 df is Sqrt(n (n - 2) G^2 / ((n - 1)^2 - n G^2)) = 13.114099, and the
        ' two-sided probability 2n P(T5 > t) = 14 * 2.3009058E-05 = 0.00032212681.
        ProcedureRun.TypeColumns({1, 2, 3, 4, 5, 6, 30})
        ' The slots panel 311 (PageBuilder2) fills and its entry reads: one column (input type 0)
        ' in slot 5, at most 50% and 3 outliers, two-sided, alpha 0.05, the descriptive
        ' statistics and the test, no probability plot.
        Dim panel As ZENDEZO.PanelFrm = ProcedureRun.NewPanel(48)
        panel.PanelObjects(5).V(0) = "1"
        panel.PanelObjects(15).V(0) = "50"
        panel.PanelObjects(16).V(0) = "3"
        panel.PanelObjects(40).V(0) = "0.05"
        panel.PanelObjects(37).V(0) = 1
        panel.PanelObjects(22).V(0) = 1

        Dim procId As Integer = 311
        Dim newProc As New OutlierTests
        newProc.RunOutlierAnalysis(procId, panel.PanelObjects, panel)
        GlobalSettings.IsProbabilityCalculated = False

        ' The cells of a row stand side by side, as their separators are blank: step 1, the
        ' value 30 in row 7, G and its probability.
        Dim report As String = GlobalSettings.LastOutputForm.TextControl1.Text
        Assert.Contains("13072.2355227442", report)
        Assert.Contains("0.00032212681035", report)
    End Sub

    <Fact>
    Public Sub NormalityTestsReportTheMomentTestsOfSkewnessAndKurtosis()
        ' 1 to 9 and 30 (n 10): mean 7.5, central moments m2 = 62.25, m3 = 1080, m4 = 25959.86,
        ' so Sqrt(b1) = m3 / m2^1.5 = 2.1989468 and b2 = m4 / m2^2 = 6.6992113. D'Agostino's
        ' skewness test turns Sqrt(b1) into Z1 = 3.4317269 (two-sided p 0.00059975); Anscombe and
        ' Glynn's kurtosis test turns b2 into Z2 = 3.1198447 (p 0.0018095); the omnibus
        ' K2 = Z1^2 + Z2^2 = 21.510180 has the chi-square (2 df) probability Exp(-K2 / 2) =
        ' 2.1336527E-05.
        ProcedureRun.TypeColumns({1, 2, 3, 4, 5, 6, 7, 8, 9, 30})
        ' The slots panel 331 (DialogPages) fills and its entry reads: the variable in slot 1
        ' without transformation or break variables, and the normality tests (45).
        Dim panel As ZENDEZO.PanelFrm = ProcedureRun.NewPanel(49)
        For Each textSlot As Integer In {3, 4, 5, 6, 7, 8}
            panel.PanelObjects(textSlot).V(0) = ""
        Next
        panel.PanelObjects(1).V(0) = "1"
        panel.PanelObjects(45).V(0) = 1

        Dim procId As Integer = 331
        Dim newProc As New NormalityTestsType
        newProc.RunNormalityTests(procId, panel.PanelObjects, panel)
        GlobalSettings.IsProbabilityCalculated = False

        ' Test, value and probability a row, the cells side by side: skewness, kurtosis, omnibus.
        Dim report As String = GlobalSettings.LastOutputForm.TextControl1.Text
        Assert.Contains("3.431726869060", report)
        Assert.Contains("0.0005997512550", report)
        Assert.Contains("3.119844685809", report)
        Assert.Contains("21.51018016740", report)
        Assert.Contains("2.133652673652", report)
    End Sub

    <Fact>
    Public Sub StemAndLeafSplitsEachStemAndCountsDepthsFromBothEnds()
        ' 12 15 21 23 27 31 34 38 45 47: stems split into a low (leaves 0-4) and a high (5-9)
        ' half. Depths count from the nearer end: 12 -> 1, 15 -> 2, 21 23 -> 4, 27 -> 5; from the
        ' top 45 47 -> 2, the empty low 4 -> 2, 38 -> 3, 31 34 -> 5.
        ' A line a half stem: depth, then stem and leaves.
        Dim report As String = RunStemLeaf({12, 15, 21, 23, 27, 31, 34, 38, 45, 47})
        Assert.Contains("4   213", report)
        Assert.Contains("5   314", report)
        Assert.Contains("2   457", report)
    End Sub

    <Fact>
    Public Sub StemAndLeafFencesUseBothHingesOfSevenValues()
        ' 10 20 30 40 50 60 105: the hinge depth is 2.5, so the hinges are (20 + 30) / 2 = 25 and
        ' (50 + 60) / 2 = 55, and the upper fence 55 + 1.5 * 30 = 100 leaves 105 outside the plot.
        ' Taking 60 alone as the upper hinge would put the fence at 112.5 and plot 105.
        Dim report As String = RunStemLeaf({10, 20, 30, 40, 50, 60, 105})
        ' 105 is listed apart, so the plot runs in stems of ten up to 60, the second value from
        ' the top; plotting 105 would need stems of a hundred.
        Assert.Contains("2   60", report)
    End Sub

    ''' <summary>
    ''' Types the values in column 1 and runs the stem-and-leaf entry (319) on the slots panel 319
    ''' (PageBuilder2) fills and its entry reads: the variable (1), no label variable (9) or title
    ''' (11, 27), no cut-off (21), the default multiplier (24). Gives the report text.
    ''' </summary>
    Private Shared Function RunStemLeaf(ByVal values() As Double) As String
        ProcedureRun.TypeColumns(values)
        Dim panel As ZENDEZO.PanelFrm = ProcedureRun.NewPanel(27)
        For Each textSlot As Integer In {9, 11, 27}
            panel.PanelObjects(textSlot).V(0) = ""
        Next
        panel.PanelObjects(1).V(0) = "1"
        panel.PanelObjects(21).V(0) = "0"
        panel.PanelObjects(24).V(0) = "1.5"

        Dim newProc As New ZENDEZO.StemLeafClass
        newProc.BuildStemLeaf(319, panel.PanelObjects, panel)
        GlobalSettings.IsProbabilityCalculated = False
        Return GlobalSettings.LastOutputForm.TextControl1.Text
    End Function

    <Fact>
    Public Sub RunsTestAboutTheMeanReportsExactAndNormalProbabilities()
        ' 3 8 1 9 2 7 4 6 5 10 about the mean 5.5: below, above, below, ... ten runs of n1 = 5
        ' and n2 = 5. Ten runs is the most possible, P(R = 10) = 2 / C(10, 5) = 2 / 252 =
        ' 0.0079365 (two-sided 0.015873). E(R) = 2 n1 n2 / n + 1 = 6 and Var(R) = 2 n1 n2
        ' (2 n1 n2 - n) / (n^2 (n - 1)) = 2000 / 900, so SD 1.4907120 and z = 4 / 1.4907120 =
        ' 2.6832816 with upper probability 0.0036452.
        ProcedureRun.TypeColumns({3, 8, 1, 9, 2, 7, 4, 6, 5, 10})
        ' The slots panel 334 (DialogPages) fills and its entry reads: the basic runs test (1)
        ' of column 1 (2) about the mean (3), ties counted above (5, 6), the summary, run and
        ' result tables (8 to 10) and the exact, normal and corrected tests (11 to 13).
        Dim panel As ZENDEZO.PanelFrm = ProcedureRun.NewPanel(50)
        panel.PanelObjects(2).V(0) = "1"
        panel.PanelObjects(4).V(0) = ""
        panel.PanelObjects(48).V(0) = ""
        For Each checkSlot As Integer In {8, 9, 10, 11, 12, 13}
            panel.PanelObjects(checkSlot).V(0) = 1
        Next

        Dim procId As Integer = 334
        Dim newProc As New SummaryReport
        newProc.LoadReport(procId, panel.PanelObjects, panel)
        GlobalSettings.IsProbabilityCalculated = False

        ' Test rows: n1, n2, runs and the probability; then the standard deviation, z and the
        ' probability of the normal test.
        Dim report As String = GlobalSettings.LastOutputForm.TextControl1.Text
        Assert.Contains("5510100.0079365079365", report)
        Assert.Contains("5510100.0158730158730", report)
        Assert.Contains("1.4907119849998", report)
        Assert.Contains("2.6832815729997", report)
        Assert.Contains("0.0036451790457", report)
    End Sub

End Class
