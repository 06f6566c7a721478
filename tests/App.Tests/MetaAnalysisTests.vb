''' <summary>
''' The meta-analyses of means (procedures 541, ConfidenceLimitCalculator, and 542,
''' FactorReportBuilder, as PanelFrm dispatches them): three studies typed into the data window, a
''' row a study with each arm's count, mean and standard deviation, the procedure window's panel
''' pointing at the six columns, and the report window showing each study's effect and the pooled
''' fixed-effect estimate with its error, limits and z.
''' </summary>
Public Class MetaAnalysisTests

    ''' <summary>
    ''' Types the studies (n1, mean 1, SD 1, n2, mean 2, SD 2 in columns 1 to 6: 20, 10, 4, 20, 8,
    ''' 4; 30, 12, 5, 30, 11, 5; 25, 11, 3, 25, 10, 3) and fills the slots the panel (ReportLayouts,
    ''' Case 541 and 542) lays out and the entries read: the six columns (1 to 4, 18, 19), no study
    ''' label or group column (5, 6), 95% limits (12), the study table (16) and the pooled
    ''' estimates (17), the first interval kind (88 = 0), the first entry of each format list.
    ''' Runs procId's entry and gives the report text. groups, when given, goes into column 7 as
    ''' the group column (6).
    ''' </summary>
    Private Shared Function RunMeans(ByVal procId As Integer, Optional ByVal groups() As Double = Nothing) As String
        Dim grid As ZENDEZO.GrdFrm = ProcedureRun.StartWithEmptySheet()
        Dim studies(,) As Double = {{20, 10, 4, 20, 8, 4}, {30, 12, 5, 30, 11, 5}, {25, 11, 3, 25, 10, 3}}
        For row As Integer = 0 To 2
            For col As Integer = 0 To 5
                grid.Sheet.SetValue(row, col, studies(row, col))
            Next
            If groups IsNot Nothing Then grid.Sheet.SetValue(row, 6, groups(row))
        Next
        ProcedureRun.OpenReportWindows()
        Dim panel As ZENDEZO.PanelFrm = ProcedureRun.NewPanel(154)
        panel.PanelObjects(1).V(0) = "1"
        panel.PanelObjects(2).V(0) = "2"
        panel.PanelObjects(3).V(0) = "3"
        panel.PanelObjects(4).V(0) = "4"
        panel.PanelObjects(18).V(0) = "5"
        panel.PanelObjects(19).V(0) = "6"
        panel.PanelObjects(5).V(0) = ""
        panel.PanelObjects(6).V(0) = If(groups Is Nothing, "", "7")
        panel.PanelObjects(12).V(0) = "95"
        panel.PanelObjects(42).V(0) = ""
        panel.PanelObjects(16).V(0) = 1
        panel.PanelObjects(17).V(0) = 1

        If procId = 541 Then
            Dim newProc As New ConfidenceLimitCalculator
            newProc.PopulatePanel(procId, panel.PanelObjects, panel)
        Else
            Dim newProc As New FactorReportBuilder
            newProc.BuildPanelReport(procId, panel.PanelObjects, panel)
        End If
        GlobalSettings.IsProbabilityCalculated = False
        Return GlobalSettings.LastOutputForm.TextControl1.Text
    End Function

    <Fact>
    Public Sub MeansPoolRawDifferencesByInverseVariance()
        ' Differences 2, 1, 1 with variances 16/20 + 16/20 = 1.6, 25/30 * 2 = 1.6666667 and
        ' 9/25 * 2 = 0.72: weights 0.625, 0.6, 1.3888889, sum 2.6138889, so the pooled difference
        ' is (1.25 + 0.6 + 1.3888889) / 2.6138889 = 1.2391073 with error 1 / Sqrt(2.6138889) =
        ' 0.6185238, limits 1.2391073 -+ 1.959964 * 0.6185238 = 0.0268229 and 2.4513918, z =
        ' 2.0033300. Cells: study, the six entries, difference; estimate, error, limits, z,
        ' probability, weight (%).
        Dim report As String = RunMeans(541)
        Assert.Contains("12010420844020]", report)
        Assert.Contains("1.239107332624870.6185238331703860.02682289603099622.451391769218742.00332997076853", report)
    End Sub

    <Fact>
    Public Sub MeansStudyTableEndsEachGroupWithItsPooledRow()
        ' Studies 1 and 2 in group 1, study 3 in group 2: group 1's pooled difference is (2 *
        ' 0.625 + 1 * 0.6) / 1.225 = 1.5102041, written in its summary row after the two studies.
        ' Group 2's summary line gives its random-effects difference, which for a single study is
        ' that study's own 1, not group 1's; then its weight, 53.1349628 percent.
        Dim report As String = RunMeans(541, {1, 1, 2})
        Assert.Contains("230125301156010], 1.510204081632650000], ", report)
        Assert.Contains("], 10000053.134962805526]", report)
    End Sub

    <Fact>
    Public Sub StandardizedMeansPoolHedgesG()
        ' Study 1: pooled SD 4, d = 2 / 4 = 0.5, small-sample factor J = 1 - 3 / (4 * 38 - 1) =
        ' 0.9801325, g = 0.4900662, variance 40 / 400 + g^2 / (2 * (40 - 3.94)) = 0.1033301 (Hedges
        ' and Olkin's approximation), error 0.3214500. Studies 2 and 3: g = 0.2 * (1 - 3/231) =
        ' 0.1974026 and (1/3) * (1 - 3/191) = 0.3280977, errors 0.2588711 and 0.2849010. Pooled by
        ' inverse variance: 0.3177301, error 0.1645771, limits -0.0048350 and 0.6402952, z
        ' 1.9305854. Cells: study, the six entries, g, its error; estimate, error, limits, z.
        Dim report As String = RunMeans(542)
        Assert.Contains("120104208440240.4900662251655630.321449954983081]", report)
        Assert.Contains("0.3177300848401880.164577069202845-0.004835043478611080.6402952131589871.93058538701147", report)
    End Sub

    <Fact>
    Public Sub StandardizedMeansStudyTableEndsEachGroupWithItsPooledRow()
        ' Studies 1 and 2 in group 1, study 3 in group 2: group 1's pooled g is (0.4900662 /
        ' 0.1033301 + 0.1974026 / 0.0670143) / (1 / 0.1033301 + 1 / 0.0670143) = 0.3125378,
        ' written in its summary row after study 2's row. Group 2's summary line gives its
        ' random-effects estimate, which for a single study is that study's own g, 0.3280977, not
        ' group 1's; then its weight, 33.3695834 percent.
        Dim report As String = RunMeans(542, {1, 1, 2})
        Assert.Contains("0.258871050801339], 0.31253780090481", report)
        Assert.Contains("], 0.3280977312390920000033.3695834353334]", report)
    End Sub

End Class
