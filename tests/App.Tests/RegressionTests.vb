''' <summary>
''' The two-period crossover comparison (procedure 145, ReportBuilder9, as PanelFrm dispatches it):
''' each subject's period 1 and period 2 responses and sequence typed into the data window, and
''' the report window's first table showing the treatment difference of the two sequences' half
''' period differences with its pooled standard deviation, standard error, t and confidence limits,
''' a stratum mean with its standard error, and the test table's probability.
''' </summary>
Public Class RegressionTests

    <Fact>
    Public Sub CrossoverReportsTreatmentDifferenceAndLimits()
        ' Sequence 1 pairs (10, 12), (12, 16), (14, 20): half differences 1, 2, 3, mean 2, sum of
        ' squares 2. Sequence 2 pairs (12, 10), (14, 14), (16, 18): half differences -1, 0, 1,
        ' mean 0, sum of squares 2. Difference 2 - 0 = 2 on 3 + 3 - 2 = 4 df; pooled variance
        ' (2 + 2) / 4 = 1 (pooled sd 1), standard error Sqrt(1 * (1/3 + 1/3)) = Sqrt(2/3) =
        ' 0.81649658, t = 2 / 0.81649658 = Sqrt(6) = 2.44948974. The 95% t quantile on 4 df is
        ' 2.77644511, so the limits are 2 -/+ 2.77644511 * 0.81649658 = -0.26695794 and 4.26695794.
        ' For 4 df, P(|T| < t) = Sqrt(x) * (1 + (1 - x) / 2) with x = 6 / (6 + 4) = 0.6:
        ' 0.77459667 * 1.2 = 0.92951600, so the two-sided probability is 0.07048400.
        ' Stratum 1 (sequence 1's period 1, 10 12 14, mean 12 sd 2; sequence 2's period 2,
        ' 10 14 18, mean 14 sd 4): n 6, mean (12 + 14) / 2 = 13, standard error
        ' Sqrt(4/3 + 16/3) / 2 = 1.2909944.
        Dim grid As ZENDEZO.GrdFrm = ProcedureRun.StartWithEmptySheet()
        Dim data(,) As Double = {{10, 12, 1}, {12, 16, 1}, {14, 20, 1}, {12, 10, 2}, {14, 14, 2}, {16, 18, 2}}
        For row As Integer = 0 To 5
            For col As Integer = 0 To 2
                grid.Sheet.SetValue(row, col, data(row, col))
            Next
        Next
        ProcedureRun.OpenReportWindows()

        ' The slots panel 145 (ControlLayoutBuilder2) fills and its entry reads: period 1, period 2
        ' and sequence columns 1 to 3, the sequence labels, 95% limits, the first table (12) and
        ' the test table (129), the first entry of each number format list, a zero null
        ' difference, two-sided.
        Dim panel As ZENDEZO.PanelFrm = ProcedureRun.NewPanel(200)
        panel.PanelObjects(1).V(0) = "1"
        panel.PanelObjects(2).V(0) = "2"
        panel.PanelObjects(3).V(0) = "3"
        panel.PanelObjects(4).V(0) = "AB"
        panel.PanelObjects(5).V(0) = "BA"
        panel.PanelObjects(8).V(0) = "95"
        panel.PanelObjects(27).V(0) = "0.05"
        panel.PanelObjects(69).V(0) = "0"
        panel.PanelObjects(12).V(0) = 1
        panel.PanelObjects(129).V(0) = 1

        Dim procId As Integer = 145
        Dim newProc As New ReportBuilder9
        newProc.LoadPanelSettings(procId, panel.PanelObjects, panel)
        GlobalSettings.IsProbabilityCalculated = False

        ' The cells of a row stand side by side, as their separators are blank: label, N,
        ' estimate, standard deviation, standard error, t, lower and upper limit; a stratum row's
        ' label, N, mean and standard error; the test row's null difference, estimate, standard
        ' error, t, df and probability. The values stand unrounded.
        Dim report As String = GlobalSettings.LastOutputForm.TextControl1.Text
        Assert.Contains("6210.81649658092772", report)
        Assert.Contains("2.44948974278318-0.26695793", report)
        Assert.Contains("4.26695793", report)
        Assert.Contains("AB6131.29099444", report)
        Assert.Contains("2.4494897427831840.07048399", report)
    End Sub

    <Fact>
    Public Sub TwoSampleTestTakesTheChosenTailAndNeedsDegreesOfFreedom()
        ' The half differences above: n 3 and 3, means 2 and 0, sums of squares 2 and 2, so
        ' t = Sqrt(6) on 4 df with P(|T| < t) = 0.92951600. One-sided: P(T > t) = 0.0352420 and
        ' P(T < t) = 0.9647580. A null difference of 2 gives t = 0 and the two-sided p 1. With one
        ' value in each sample no df remain: t 0, p 1 and both limits at the estimate.
        Dim one, two As RegressionModule.MomentAccumulator
        Dim result As RegressionModule.AxisSettings
        one.Value02 = 3 : one.Value03 = 2 : one.Value04 = 2
        two.Value02 = 3 : two.Value03 = 0 : two.Value04 = 2
        DescriptiveStatistics.ComputeTwoSampleTest(1, 0.95, result, one, two, 0, ZENDEZO.Enums._AlternativeHypo.GreaterThan)
        Assert.Equal(0.035242, result.Value06, 6)
        DescriptiveStatistics.ComputeTwoSampleTest(1, 0.95, result, one, two, 0, ZENDEZO.Enums._AlternativeHypo.LessThan)
        Assert.Equal(0.964758, result.Value06, 6)
        DescriptiveStatistics.ComputeTwoSampleTest(1, 0.95, result, one, two, 2, ZENDEZO.Enums._AlternativeHypo.NotEqual)
        Assert.Equal(0.0, result.Value04, 10)
        Assert.Equal(1.0, result.Value06, 10)
        one.Value02 = 1 : two.Value02 = 1
        DescriptiveStatistics.ComputeTwoSampleTest(1, 0.95, result, one, two, 0, ZENDEZO.Enums._AlternativeHypo.NotEqual)
        Assert.Equal(0.0, result.Value04, 10)
        Assert.Equal(1.0, result.Value06, 10)
        Assert.Equal(2.0, result.Value07, 10)
        Assert.Equal(2.0, result.Value08, 10)
    End Sub

End Class
