''' <summary>
''' The two-period crossover comparison (procedure 145, ReportBuilder9, as PanelFrm dispatches it):
''' each subject's period 1 and period 2 responses and sequence typed into the data window, and
''' the report window's first table showing the treatment difference of the two sequences' half
''' period differences with its pooled standard deviation, standard error, t and confidence limits,
''' a stratum mean with its standard error, and the test table's probability. The simple linear
''' regression (procedure 153, RegressionReport7): its fit, and the residual statistics built from
''' each row's diagnostics. The life-data regression (procedure 263, LifeDataAnalyzer): a
''' lognormal fit of failure times on a predictor. The loess smooth of the regression and the
''' scatter plots (CurveFitting.ComputeLoessValue, as they call it). The crossover run as procedure
''' 417: its two one-sided tests' probabilities.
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
        ' Beside the shared slots: a zero null difference (69), the first table (12) and the test
        ' table (129).
        Dim panel As ZENDEZO.PanelFrm = CrossoverPanel()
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
    Public Sub CrossoverEquivalenceReportsTheLargerOneSidedProbability()
        ' The crossover data above run as procedure 417 with the two one-sided tests (slot 37):
        ' limits -3 and 3 (slots 28 and 6, absolute as slot 7 is 0) around the difference
        ' 15 - 13 = 2 with standard error 0.81649658 on 4 df give t = 5 / 0.81649658 =
        ' 6.12372436 and -1 / 0.81649658 = -1.22474487, so P(T > 6.12372436) = 0.00180112 and
        ' P(T < -1.22474487) = 0.14393207; the overall probability is the larger, 0.14393207.
        Dim panel As ZENDEZO.PanelFrm = CrossoverPanel()
        panel.PanelObjects(6).V(0) = "3"
        panel.PanelObjects(28).V(0) = "3"
        panel.PanelObjects(37).V(0) = 1

        Dim procId As Integer = 417
        Dim newProc As New ReportBuilder9
        newProc.LoadPanelSettings(procId, panel.PanelObjects, panel)
        GlobalSettings.IsProbabilityCalculated = False

        ' The row's cells stand side by side: the difference, its standard error, the two
        ' one-sided probabilities and the overall one.
        Dim report As String = GlobalSettings.LastOutputForm.TextControl1.Text
        Assert.Contains("0.8164965809277260.001801116304551920.1439320673633360.14393206736", report)
    End Sub

    ''' <summary>
    ''' The crossover data typed in (period 1, period 2 and sequence in columns 1 to 3, a subject a
    ''' row), and a panel with the slots that panel 145 (ControlLayoutBuilder2) fills and its entry
    ''' reads: the three columns, the sequence labels, 95% limits, the first entry of each number
    ''' format list, two-sided.
    ''' </summary>
    Private Shared Function CrossoverPanel() As ZENDEZO.PanelFrm
        ProcedureRun.TypeColumns({10, 12, 14, 12, 14, 16}, {12, 16, 20, 10, 14, 18}, {1, 1, 1, 2, 2, 2})
        Dim panel As ZENDEZO.PanelFrm = ProcedureRun.NewPanel(200)
        panel.PanelObjects(1).V(0) = "1"
        panel.PanelObjects(2).V(0) = "2"
        panel.PanelObjects(3).V(0) = "3"
        panel.PanelObjects(4).V(0) = "AB"
        panel.PanelObjects(5).V(0) = "BA"
        panel.PanelObjects(8).V(0) = "95"
        panel.PanelObjects(27).V(0) = "0.05"
        Return panel
    End Function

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

    <Fact>
    Public Sub SimpleLinearRegressionReportsFitAndResidualStatistics()
        ' Y 2, 4, 5, 4, 5 on X 1 to 5: means 3 and 4, Sxx 10, Sxy 6, Syy 6, so the slope is
        ' 6 / 10 = 0.6 and the intercept 4 - 0.6 * 3 = 2.2; R^2 = 0.6 * 6 / 6 = 0.6. The fitted
        ' values 2.8, 3.4, 4.0, 4.6, 5.2 leave residuals -0.8, 0.6, 1.0, -0.6, -0.2, whose squares
        ' sum to 2.4, so MSE = 2.4 / 3 = 0.8 (root 0.89442719), SE(slope) = Sqrt(0.8 / 10) =
        ' 0.28284271 and SE(intercept) = Sqrt(0.8 * (1/5 + 9/10)) = 0.93808315. The 95% t
        ' quantile on 3 df is 3.18244631, so the slope's limits are 0.6 -/+ 0.90013175 =
        ' -0.30013175 and 1.50013175. The leverages 1/5 + (x - 3)^2 / 10 are 0.6, 0.3, 0.2, 0.3,
        ' 0.6, so the PRESS residuals e / (1 - h) are -2, 0.85714286, 1.25, -0.85714286, -0.5:
        ' PRESS = 4 + 0.73469388 + 1.5625 + 0.73469388 + 0.25 = 7.28188776, their absolute sum
        ' 5.46428571 beside the residuals' 3.2, and PRESS R^2 = 1 - 7.28188776 / 6 = -0.21364796.
        ' Durbin-Watson: successive differences 1.4, 0.4, -1.6, 0.4 square to 4.84, and
        ' 4.84 / 2.4 = 2.01666667.
        ' Every row (slot 15) is listed with its mean's limits (30) and its influence (37). At
        ' x = 1 the mean's standard error is Sqrt(0.8 * 0.6) = 0.69282032 and its limits are
        ' 2.8 -/+ 3.18244631 * 0.69282032 = 0.59513652 and 5.00486348. Without row 1 the fit is
        ' y = 3.8 + 0.2x with s(1)^2 = (2.4 - 0.64 / 0.4) / 2 = 0.4, so RStudent = -0.8 /
        ' Sqrt(0.4 * 0.4) = -2, DFFITS = -2 * Sqrt(0.6 / 0.4) = -2.44948974, Cook's D =
        ' 0.64 / (2 * 0.8) * 0.6 / 0.16 = 1.5, COVRATIO = (0.4 / 0.8)^2 / 0.4 = 0.625 and the
        ' DFBETAS (2.2 - 3.8) / Sqrt(0.4 * 1.1) = -2.41209076 and (0.6 - 0.2) / Sqrt(0.4 * 0.1) = 2.
        Dim panel As ZENDEZO.PanelFrm = SimpleRegressionPanel(170)
        panel.PanelObjects(15).V(0) = 1
        panel.PanelObjects(30).V(0) = 1
        panel.PanelObjects(37).V(0) = 1

        Dim report As String = ProcedureRun.ListedReport(Sub()
                                                Dim procId As Integer = 153
                                                Dim newProc As New RegressionReport7
                                                newProc.BuildResidualPlots(procId, panel.PanelObjects, panel)
                                            End Sub)

        ' The cells of a row stand side by side, unrounded: intercept and slope, their lower and
        ' upper limits and standard errors; R^2 and the root MSE (the first commit's own labels);
        ' the Durbin-Watson statistic; PRESS beside the residual sum of squares, the absolute
        ' sums, PRESS R^2 beside R^2; row 1's x, y, fitted value, the mean's standard error and
        ' limits; row 1's RStudent, DFFITS, Cook's D, COVRATIO and DFBETAS.
        Assert.Contains("2.20.6000000000000", report)
        Assert.Contains("-0.300131745291", report)
        Assert.Contains("1.500131745291", report)
        Assert.Contains("0.9380831519646820.2828427124746", report)
        Assert.Contains("R-Squared: 0.6000000000000", report)
        Assert.Contains("Root Mean Square Error:0.894427190999", report)
        Assert.Contains("2.016666666666", report)
        Assert.Contains("7.2818877551020", report)
        Assert.Contains("5.464285714285723.2", report)
        Assert.Contains("-0.2136479591836", report)
        Assert.Contains("1122.80.6928203230275480.5951365227", report)
        Assert.Contains("5.0048634772", report)
        AssertInfluenceOfRowOne(report)
    End Sub

    <Fact>
    Public Sub SimpleRegressionWithPlotsReportsTheSameFitAndInfluence()
        ' Procedure 540 (RegressionReport2) runs the regression of procedure 153 from its own
        ' panel (ReportLayouts.BuildDialog, Case 540), which takes the confidence level in slot
        ' 173: the same fit, PRESS and PRESS R^2, mean limits and influence of row 1 as above.
        Dim panel As ZENDEZO.PanelFrm = SimpleRegressionPanel(200)
        panel.PanelObjects(173).V(0) = "95"
        panel.PanelObjects(15).V(0) = 1
        panel.PanelObjects(30).V(0) = 1
        panel.PanelObjects(37).V(0) = 1

        Dim report As String = ProcedureRun.ListedReport(Sub()
                                                Dim procId As Integer = 540
                                                Dim newProc As New RegressionReport2
                                                newProc.BuildRegressionPlots(procId, panel.PanelObjects, panel)
                                            End Sub)

        Assert.Contains("2.20.6000000000000", report)
        Assert.Contains("2.016666666666", report)
        Assert.Contains("7.2818877551020", report)
        Assert.Contains("-0.2136479591836", report)
        Assert.Contains("1122.80.6928203230275480.5951365227", report)
        AssertInfluenceOfRowOne(report)
    End Sub

    <Fact>
    Public Sub DurbinWatsonOfTwoCorrelatedRegressorsTakesTheTraceOfTheSquaredProduct()
        ' Two regressors as a multiple regression hands them over (SolverRoutines.FillDesignMatrix):
        ' X1 = 1 to 8 and X2 = 2, 1, 4, 3, 6, 5, 8, 7, centred. With A the sums of squares of the
        ' first differences, M = A (X'X)^-1 is not symmetric. E(d) = (2(n - 1) - tr M) / (n - k - 1)
        ' = 2.04 and Var(d) = 2 (2(3n - 4) - 2 tr(B (X'X)^-1) + tr(M^2) - (2(n - 1) - tr M) E(d)) /
        ' ((n - k - 1)(n - k + 1)) = 0.41325714, B the second differences' sums of squares (the sum
        ' of M's squared entries in place of tr(M^2) gives 0.8774). The beta with that mean and
        ' variance puts d = 1.2 at P(positive correlation) = 0.10416278.
        GlobalSettings.PlotTop = -12
        GlobalSettings.PlotRatio = 10 ^ GlobalSettings.PlotTop
        Dim xs(2, 8) As Double
        For row As Integer = 1 To 8
            xs(1, row) = row
            xs(2, row) = If(row Mod 2 = 1, row + 1, row - 1)
        Next
        Dim dw As Reporting2.DWType
        dw.MaxN = 500
        dw.DW = 1.2
        DurbinWatsonBounds.ComputeProbabilities(8, 2, 0, Nothing, xs, dw)
        Assert.Equal(2.04, dw.Ed, 10)
        Assert.Equal(0.413257142857143, dw.VD, 10)
        Assert.Equal(0.104162782531784, dw.PosProb, 8)
    End Sub

    ''' <summary>
    ''' Y 2, 4, 5, 4, 5 typed against X 1 to 5, the report windows, and the slots a simple
    ''' regression reads: response column 2 on X column 1 with no frequency or weight column,
    ''' alpha 0.05 for the limits and for the tests, no X values to predict at, and the summary
    ''' (16), coefficient (21), serial correlation (25) and PRESS (26) sections; no plots, the
    ''' first entry of each number format list.
    ''' </summary>
    Private Shared Function SimpleRegressionPanel(ByVal lastSlot As Integer) As ZENDEZO.PanelFrm
        Dim grid As ZENDEZO.GrdFrm = ProcedureRun.StartWithEmptySheet()
        Dim ys() As Double = {2, 4, 5, 4, 5}
        For row As Integer = 0 To 4
            grid.Sheet.SetValue(row, 0, CDbl(row + 1))
            grid.Sheet.SetValue(row, 1, ys(row))
        Next
        ProcedureRun.OpenReportWindows()
        ' The row limit of the Durbin-Watson test, 500 as the start reads it by default.
        GlobalSettings.MaximumRowHeight = 500
        Dim panel As ZENDEZO.PanelFrm = ProcedureRun.NewPanel(lastSlot)
        panel.PanelObjects(1).V(0) = "2"
        panel.PanelObjects(2).V(0) = "1"
        panel.PanelObjects(3).V(0) = ""
        panel.PanelObjects(4).V(0) = ""
        panel.PanelObjects(8).V(0) = "0.05"
        panel.PanelObjects(9).V(0) = "0.05"
        panel.PanelObjects(91).V(0) = ""
        panel.PanelObjects(16).V(0) = 1
        panel.PanelObjects(21).V(0) = 1
        panel.PanelObjects(25).V(0) = 1
        panel.PanelObjects(26).V(0) = 1
        Return panel
    End Function

    ''' <summary>Row 1's RStudent, DFFITS, Cook's D, COVRATIO and DFBETAS, side by side.</summary>
    Private Shared Sub AssertInfluenceOfRowOne(ByVal report As String)
        Assert.Matches("1-2\.0000000000\d*-2\.4494897427\d*1\.5000000000\d*0\.62499999999\d*-2\.4120907566\d*2\.0000000000", report)
    End Sub

    <Fact>
    Public Sub LifeDataRegressionFitsTheLognormalModelByMaximumLikelihood()
        ' Failure times 2 3 5 7 11 13 4 9 at stress 1 1 2 2 3 3 1 2, all failed. With no censored
        ' rows the lognormal fit is least squares on Ln(t): mean stress 1.875, Sxx 4.875, Sxy
        ' 3.5214747, so the slope is 0.7223538 and the intercept 1.7366839 - 0.7223538 * 1.875 =
        ' 0.3822705; the maximum-likelihood scale is Sqrt(SSE / n) = Sqrt(0.4704156 / 8) =
        ' 0.2424911.
        ProcedureRun.TypeColumns({2, 3, 5, 7, 11, 13, 4, 9}, {1, 1, 2, 2, 3, 3, 1, 2}, {1, 1, 1, 1, 1, 1, 1, 1})
        ' The slots procedure 263's panel (FormLayouts3, page 263) fills and its entry reads: time
        ' column 1, predictor column 2, status column 3 with failure code 1, no stress, interval,
        ' weight or percentile entries, the lognormal distribution (160 = 3), 95% limits, the
        ' iteration limits and the estimates table (59).
        Dim panel As ZENDEZO.PanelFrm = ProcedureRun.NewPanel(173)
        For Each textSlot As Integer In {5, 10, 15, 155, 158}
            panel.PanelObjects(textSlot).V(0) = ""
        Next
        panel.PanelObjects(1).V(0) = "1"
        panel.PanelObjects(4).V(0) = "2"
        panel.PanelObjects(3).V(0) = "3"
        panel.PanelObjects(156).V(0) = "1"
        panel.PanelObjects(160).V(0) = 3
        panel.PanelObjects(8).V(0) = "0.05"
        panel.PanelObjects(12).V(0) = "100"
        panel.PanelObjects(13).V(0) = "0.000001"
        panel.PanelObjects(59).V(0) = 1

        Dim procId As Integer = 263
        Dim newProc As New LifeDataAnalyzer
        newProc.LoadParameters(procId, panel.PanelObjects, panel)
        GlobalSettings.IsProbabilityCalculated = False

        ' The estimate rows begin with the intercept, the slope and the scale.
        Dim report As String = GlobalSettings.LastOutputForm.TextControl1.Text
        Assert.Contains("0.3822705", report)
        Assert.Contains("0.7223538", report)
        Assert.Contains("0.2424911", report)
    End Sub

    <Fact>
    Public Sub ExactCorrelationLimitsOfANegativeCorrelationBracketIt()
        ' r = -0.5 on 28 rows at alpha 0.05: Fisher's z gives tanh(-0.5493 -/+ 1.96 * 0.2) =
        ' -0.7358 and -0.1560. The exact lower limit is searched in [-1, r] and the upper in
        ' [r, 1], so they keep that order and lie near Fisher's.
        Dim lower, upper, fisherLower, fisherUpper, t, p As Double
        RegressionReport3.ComputeCorrelationBounds(28, -0.5, 0.05, lower, upper, fisherLower, fisherUpper, t, p, 0.00001, 0)
        Assert.Equal(-0.7358, fisherLower, 3)
        Assert.Equal(-0.156, fisherUpper, 3)
        Assert.InRange(lower, -0.8, -0.68)
        Assert.InRange(upper, -0.22, -0.1)
    End Sub

    <Fact>
    Public Sub LoessOfDegreeTwoFollowsAQuadraticExactly()
        ' y = x^2 on x = 1 to 7, all seven points in the neighbourhood and no robust passes: the
        ' weighted local quadratic passes through every point, so at x = 2.5 it gives 6.25.
        Dim xs() As Double = {0, 1, 2, 3, 4, 5, 6, 7}
        Dim ys() As Double = {0, 1, 4, 9, 16, 25, 36, 49}
        Dim loess As ColorPalette.LoessType
        loess.N = 7
        loess.Q = 7
        loess.P = 2
        loess.X = 2.5
        Assert.Equal(6.25, CurveFitting.ComputeLoessValue(loess, xs, ys), 9)
    End Sub

    ''' <summary>
    ''' The variance-proportion table of the multiple regressions (procedures 159, 373 and 158, the
    ''' correlation eigen system, slot 227). A run hangs before the table under the blank string
    ''' store (ModelFitting.ParseModelFormula replaces an empty separator), so the eigen system is
    ''' made as ComputeEigenDecomposition makes it and the table is built as the run calls it.
    ''' </summary>
    <Theory>
    <InlineData(GetType(RegressionReport), "_results", "_analysisMode", "FillMatrixTable", "_jacobian")>
    <InlineData(GetType(RegressionReport5), "_model", "LayoutMode", "BuildPageTable", "ResultMatrix")>
    <InlineData(GetType(RegressionReport6), "_model", "_reportMode", "BuildEigenTable", "_covariance")>
    Public Sub CollinearPredictorsSplitTheirVarianceOverThePositiveEigenvalues(ByVal report As Type, ByVal modelField As String, ByVal modeField As String, ByVal build As String, ByVal tableField As String)
        ' X1 = 0.6 X2 + 0.8 X3 with X2 and X3 uncorrelated: the correlations 0.6, 0.8 and 0 give
        ' the eigenvalues 2, 1 and 0, the last one computed a hair below zero. Leaving it out, X1's
        ' terms v^2 / ev are 0.5 / 2 and 0, so 100% and 0%; X2's 0.18 / 2 and 0.64 / 1, so
        ' 12.33% and 87.67%; X3's 0.32 / 2 and 0.36 / 1, so 30.77% and 69.23%.
        ProcedureRun.StartWithEmptySheet()
        ProcedureRun.OpenReportWindows()
        Dim model As PlotStructures.MRType
        model.NAX = 3
        model.NAX1 = 4
        model.Indices = {0, 1, 2, 3, 4}
        model.Mdl.XLab1 = {"", "X1", "X2", "X3", ""}
        model.Mdl.XLab2 = {"", "X1", "X2", "X3", ""}
        model.Fmt = New String(23) {}
        Dim corr(,) As Double = {{0, 0, 0, 0}, {0, 1, 0.6, 0.8}, {0, 0.6, 1, 0}, {0, 0.8, 0, 1}}
        MatrixPrintHelpers.EigenDecomposition(3, 1, corr, model.Mat.CorrEv, model.Mat.CorrEvC)
        Assert.True(model.Mat.CorrEv(3) <= 0)

        Dim flags As BindingFlags = BindingFlags.Instance Or BindingFlags.NonPublic
        Dim newProc As Object = Activator.CreateInstance(report, True)
        report.GetField("_panel", flags).SetValue(newProc, ProcedureRun.NewPanel(0))
        report.GetField(modelField, flags).SetValue(newProc, model)
        report.GetField(modeField, flags).SetValue(newProc, 1)
        report.GetMethod(build, flags).Invoke(newProc, Nothing)

        ' Row j is eigenvalue j; variable k's share stands in column k + 1.
        Dim table(,) As Double = CType(report.GetField(tableField, flags).GetValue(newProc), Double(,))
        Assert.Equal(100.0, table(1, 2), 6)
        Assert.Equal(12.328767, table(1, 3), 5)
        Assert.Equal(87.671233, table(2, 3), 5)
        Assert.Equal(30.769231, table(1, 4), 5)
        Assert.Equal(69.230769, table(2, 4), 5)
    End Sub

    <Fact>
    Public Sub CrossoverRatioLimitsTakeEachFormulationsOwnVariance()
        ' Procedure 417's ratio table (slot 36): sequence 1 pairs (10, 12), (12, 16), (14, 20) and
        ' sequence 2 pairs (10, 12), (14, 14), (18, 16). Formulation A (sequence 1's period 1,
        ' sequence 2's period 2) has mean (12 + 14) / 2 = 13 and sums of squares 8 + 8; B
        ' (sequence 1's period 2, sequence 2's period 1) mean (16 + 14) / 2 = 15 and sums of
        ' squares 32 + 32; the cross products 16 + 16. On 4 df the variances are 4 and 16, the
        ' covariance 8, and t(0.95, 4) = 2.13184679. Fieller's limits of the ratio B / A solve
        ' (13r - 15)^2 = t^2 (1/3 + 1/3) / 4 (4r^2 - 16r + 16): r = 1.02303457 and 1.25376403,
        ' shown as percents.
        ProcedureRun.TypeColumns({10, 12, 14, 10, 14, 18}, {12, 16, 20, 12, 14, 16}, {1, 1, 1, 2, 2, 2})
        Dim panel As ZENDEZO.PanelFrm = ProcedureRun.NewPanel(200)
        panel.PanelObjects(1).V(0) = "1"
        panel.PanelObjects(2).V(0) = "2"
        panel.PanelObjects(3).V(0) = "3"
        panel.PanelObjects(4).V(0) = "AB"
        panel.PanelObjects(5).V(0) = "BA"
        panel.PanelObjects(8).V(0) = "95"
        panel.PanelObjects(27).V(0) = "0.05"
        panel.PanelObjects(36).V(0) = 1

        Dim procId As Integer = 417
        Dim newProc As New ReportBuilder9
        newProc.LoadPanelSettings(procId, panel.PanelObjects, panel)
        GlobalSettings.IsProbabilityCalculated = False

        ' The third row's cells stand side by side: the lower limit's 100, then the two limits.
        Dim report As String = GlobalSettings.LastOutputForm.TextControl1.Text
        Assert.Contains("100102.303457", report)
        Assert.Contains("125.376402", report)
    End Sub

End Class
