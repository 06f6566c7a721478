''' <summary>
''' Two procedures as PanelFrm dispatches them, each from columns typed into the data window and the
''' procedure window's panel pointing at them: the paired-samples test (procedure 21,
''' ReportBuilder4), whose report shows the paired differences' t test and their Wilcoxon
''' signed-rank test, and the principal-components report (procedure 53, PrincipalComponentReport),
''' whose report shows the eigenvalues and each row's score distance and its probability.
''' </summary>
Public Class RankTestTests

    <Fact>
    Public Sub PairedTestReportsTAndSignedRankProbabilities()
        ' X = 12, 9, 14, 13, 15 against Z = 10 gives the differences 2, -1, 4, 3, 5: mean 13/5 = 2.6,
        ' sum of squares 0.36 + 12.96 + 1.96 + 0.16 + 5.76 = 21.2, standard error
        ' Sqrt(21.2 / 4 / 5) = Sqrt(1.06) = 1.029563, t = 2.6 / 1.029563 = 2.525343 on 4 df. For
        ' df 4, P(T > t) = 1/2 - 1/2 * Sqrt(1 - x) * (1 + x/2) with x = 4 / (4 + 6.377358) = 0.385455:
        ' 1/2 - 1/2 * 0.783929 * 1.192727 = 0.032493, so both tails 0.064986 and the lower 0.967507.
        ' Signed ranks: |d| = 1 (negative) takes rank 1, so W+ = 2 + 3 + 4 + 5 = 14, its mean
        ' 5 * 6 / 4 = 7.5 and its standard deviation Sqrt(5 * 6 * 11 / 24) = 3.708099. Of the 32
        ' equally likely sign patterns only W+ = 15 and 14 reach 14: upper 2/32 = 0.0625, lower
        ' 31/32 = 0.96875, both tails 0.125.
        ProcedureRun.TypeColumns({12, 9, 14, 13, 15}, {10, 10, 10, 10, 10})

        ' The slots procedure 21's entry reads (PairedPanel), with all three alternatives (158 = 3),
        ' the t-test section (160) and the rank-test section (166) with its exact-probability rows
        ' (30).
        Dim panel As ZENDEZO.PanelFrm = PairedPanel()
        panel.PanelObjects(158).V(0) = 3
        panel.PanelObjects(160).V(0) = 1
        panel.PanelObjects(166).V(0) = 1
        panel.PanelObjects(30).V(0) = 1

        Dim procId As Integer = 21
        Dim newProc As New ReportBuilder4
        newProc.LoadReport(procId, panel.PanelObjects, panel)
        GlobalSettings.IsProbabilityCalculated = False

        ' The cells of a row stand side by side, as their separators and labels are blank: the
        ' hypothesized 0, mean, standard error, t, df and probability (both, lower, upper); W+,
        ' its mean and standard deviation, zeros, tie sets and multiplicity; then the hypothesized 0
        ' and the exact probability (both, lower, upper).
        Dim report As String = GlobalSettings.LastOutputForm.TextControl1.Text
        Assert.Matches("02\.61\.029563\d*2\.525343\d*40\.064985", report)
        Assert.Matches("2\.525343\d*40\.967507", report)
        Assert.Matches("2\.525343\d*40\.032492", report)
        Assert.Contains("147.53.708099000", report)
        Assert.Contains("00.125", report)
        Assert.Contains("00.96875", report)
        Assert.Contains("00.0625", report)
    End Sub

    <Fact>
    Public Sub SignedRankDropsZerosAndSharesTiedRanksAndSignTestCountsSides()
        ' X = 10, 11, 9, 12, 13 against Z = 10 gives 0, 1, -1, 2, 3. The zero is dropped (1 zero),
        ' leaving n = 4 with |d| = 1, 1, 2, 3: the tied pair shares rank 1.5, so W+ = 1.5 + 3 + 4 =
        ' 8.5 against a mean of 4 * 5 / 4 = 5. One tie set of 2 gives multiplicity 2^3 - 2 = 6 and
        ' the standard deviation Sqrt(4 * 5 * 9 / 24 - 6 / 48) = Sqrt(7.375) = 2.715695. With a tie
        ' set there is no exact probability. z = 3.5 / 2.715695 = 1.288804, both tails
        ' 2 * (1 - Phi(1.288804)) = 0.197466; with the continuity correction z = 3 / 2.715695 =
        ' 1.104690, both tails 0.269294. The sign test counts 1 value below 0 and 3 above; at
        ' p = 0.5, P(X <= 1) = 5/16 = 0.3125, P(X >= 1) = 15/16 = 0.9375 and both 0.625.
        ProcedureRun.TypeColumns({10, 11, 9, 12, 13}, {10, 10, 10, 10, 10})

        ' The two-sided alternative (158 = 0), the sign-test section (93) and the rank-test section
        ' (166) with its exact, normal and corrected rows (30, 31, 32).
        Dim panel As ZENDEZO.PanelFrm = PairedPanel()
        panel.PanelObjects(93).V(0) = 1
        panel.PanelObjects(166).V(0) = 1
        panel.PanelObjects(30).V(0) = 1
        panel.PanelObjects(31).V(0) = 1
        panel.PanelObjects(32).V(0) = 1

        Dim procId As Integer = 21
        Dim newProc As New ReportBuilder4
        newProc.LoadReport(procId, panel.PanelObjects, panel)
        GlobalSettings.IsProbabilityCalculated = False

        ' Side by side: the hypothesized 0, proportion 0.5, 1 below, 3 above and the probabilities
        ' both, upper, lower; W+, its mean and standard deviation, zeros, tie sets, multiplicity;
        ' the exact row's hypothesized 0 with its probability blank; z and its probability, then
        ' the corrected z and its probability.
        Dim report As String = GlobalSettings.LastOutputForm.TextControl1.Text
        Assert.Contains("00.5130.6250.31250.9375", report)
        Assert.Contains("8.552.715695116", report)
        Assert.Matches("01\.288804\d*0\.197466", report)
        Assert.Matches("01\.104689\d*0\.269294", report)
    End Sub

    <Fact>
    Public Sub PrincipalComponentsReportEigenvalueAndRowScoreDistances()
        ' With the blank string store the panel's variable list cannot name two columns (its
        ' separators are blank), so one variable, x = 1..5, is analysed: mean 3, variance 10 / 4 =
        ' 2.5, its correlation matrix [1] with the one eigenvalue 1, 100% of the total. Each row's
        ' score distance is z^2 = (x - 3)^2 / 2.5: 1.6, 0.4, 0, 0.4, 1.6, tested as F on 1 and
        ' 5 - 1 = 4 df (scale (5 - 1) / (1 * 4) = 1), that is t^2 on 4 df: P(|T| > t) = 1 -
        ' t / Sqrt(4 + t^2) * (1 + 2 / (4 + t^2)). For 1.6: 1 - 0.534522 * 1.357143 = 0.274577; for
        ' 0.4: 1 - 0.301511 * 1.454545 = 0.561438. No component is left out, so the residual
        ' distance after none removed is the distance itself.
        ProcedureRun.TypeColumns({1, 2, 3, 4, 5})

        ' The slots procedure 53's entry reads: variable 1 (1), from the data (2 = 0) as
        ' correlations (37 = 0), no rotation (3 = 0), a fixed number (6 = 0) of 1 component (7),
        ' alpha 0.05 (13), no label column (10), the eigenvalue table (19) and the row distances
        ' (34); nothing stored back (200, 201).
        Dim panel As ZENDEZO.PanelFrm = ProcedureRun.NewPanel(209)
        panel.PanelObjects(1).V(0) = "1"
        panel.PanelObjects(7).V(0) = "1"
        panel.PanelObjects(10).V(0) = ""
        panel.PanelObjects(13).V(0) = "0.05"
        panel.PanelObjects(19).V(0) = 1
        panel.PanelObjects(34).V(0) = 1

        Dim procId As Integer = 53
        Dim newProc As New ZENDEZO.PrincipalComponentReport
        newProc.FillPanelReport(procId, panel.PanelObjects, panel)
        GlobalSettings.IsProbabilityCalculated = False

        ' Side by side: component 1, eigenvalue 1, percent 100, cumulative 100; then row, distance,
        ' probability and residual distance for rows 1 to 3.
        Dim report As String = GlobalSettings.LastOutputForm.TextControl1.Text
        Assert.Contains("11100100", report)
        Assert.Matches("11\.60\.274576\d*1\.6", report)
        Assert.Matches("20\.40\.561438\d*0\.4", report)
        Assert.Contains("3010", report)
    End Sub

    ''' <summary>
    ''' The slots procedure 21's entry reads: the pair of columns 1 and 2 (85, 86), the
    ''' hypothesized difference 0 (87) and quantile proportion 0.5 (88), alpha 0.05 (89 and 165)
    ''' and 95% limits (151); no section and no plot yet.
    ''' </summary>
    Private Shared Function PairedPanel() As ZENDEZO.PanelFrm
        Dim panel As ZENDEZO.PanelFrm = ProcedureRun.NewPanel(172)
        panel.PanelObjects(85).V(0) = "1"
        panel.PanelObjects(86).V(0) = "2"
        panel.PanelObjects(87).V(0) = "0"
        panel.PanelObjects(88).V(0) = "0.5"
        panel.PanelObjects(89).V(0) = "0.05"
        panel.PanelObjects(151).V(0) = "95"
        panel.PanelObjects(165).V(0) = "0.05"
        Return panel
    End Function

End Class
