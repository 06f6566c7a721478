''' <summary>
''' The group-sequential design of one mean with a known sigma (procedure 517, GSOneMeanZ, as
''' PanelFrm dispatches it): the procedure window's panel giving two equally spaced looks, the
''' O'Brien-Fleming-type spending function, a one-sided alpha, the means, sigma and sample size,
''' and the report window showing each look's efficacy boundary and the alpha spent at it.
''' </summary>
Public Class GroupSequentialTests

    <Fact>
    Public Sub OneMeanDesignReportsOBrienFlemingBoundaries()
        ' Lan-DeMets O'Brien-Fleming-type spending, one-sided alpha 0.025, looks at t = 0.5 and 1:
        ' alpha(t) = 2 - 2 Phi(z(0.0125) / Sqrt(t)); z(0.0125) = 2.241403, / Sqrt(0.5) = 3.169822,
        ' so alpha(0.5) = 2 * 0.00076266 = 0.0015253 (6.10 % of alpha) and the first boundary is
        ' z = Phi^-1(1 - 0.0015253) = 2.9626. The second spends the remaining 0.0234747 given the
        ' first, with the looks' z values correlated Sqrt(0.5): 1.9686, as published for this
        ' design (Lan and DeMets 1983; gsDesign's sfLDOF with k = 2, test.type = 1: 2.9626, 1.9686).
        ' What the start sets. The design reads no data: its two columns are empty, whatever an
        ' earlier test typed there, so the report is the design alone.
        ProcedureRun.StartWithEmptySheet()
        ProcedureRun.OpenReportWindows()

        ' No layout case builds panel 517; the slots are those its entry reads: data column 1 by
        ' stage column 2, 2 looks (54), design 1 (41 = 0) with the upper alternative (64 = 1),
        ' spending function 1 (85), alpha (70) and beta (71), mean 1 against 0 (69, 74), sigma 1
        ' (114), N 100 (116), equal spacing (6 = 0); the text slots empty.
        Dim panel As ZENDEZO.PanelFrm = ProcedureRun.NewPanel(330)
        For Each textSlot As Integer In {5, 7, 8, 20, 58, 59, 60, 61, 316, 317, 318, 319}
            panel.PanelObjects(textSlot).V(0) = ""
        Next
        panel.PanelObjects(63).V(0) = "1"
        panel.PanelObjects(121).V(0) = "2"
        panel.PanelObjects(54).V(0) = 2
        panel.PanelObjects(64).V(0) = 1
        panel.PanelObjects(85).V(0) = 1
        panel.PanelObjects(70).V(0) = "0.025"
        panel.PanelObjects(71).V(0) = "0.1"
        panel.PanelObjects(69).V(0) = "1"
        panel.PanelObjects(74).V(0) = "0"
        panel.PanelObjects(114).V(0) = "1"
        panel.PanelObjects(116).V(0) = "100"
        panel.PanelObjects(142).V(0) = "95"
        panel.PanelObjects(149).V(0) = "0.9"

        Dim procId As Integer = 517
        Dim newProc As New ZENDEZO.GSOneMeanZ
        newProc.RunGroupSequentialAnalysis(procId, panel.PanelObjects, panel)
        GlobalSettings.IsProbabilityCalculated = False

        ' The cells of a row stand side by side, as their separators are blank: look, boundary,
        ' information fraction; then look, fraction, alpha spent at the look and so far. The values
        ' stand unrounded (2.96258804..., 1.96857309..., 0.00152532..., 0.02347467...).
        Dim report As String = GlobalSettings.LastOutputForm.TextControl1.Text
        Assert.Contains("12.962588", report)
        Assert.Contains("21.968573", report)
        Assert.Contains("10.50.0015253", report)
        Assert.Contains("210.023474", report)
    End Sub

    ''' <summary>
    ''' The two-means non-inferiority design (procedure 504, GSTwoMeansNI, as PanelFrm dispatches
    ''' it): two equally spaced looks, sigmas 2 and 1, 50 subjects a group, and the report's
    ''' information table giving each look's planned and actual information.
    ''' </summary>
    <Fact>
    Public Sub TwoMeansNonInferiorityDesignReportsMaximumInformation()
        ' Information of a difference of means: n1 n2 / (n2 s1^2 + n1 s2^2) = 2500 / (200 + 50) = 10
        ' at the last look; the first look, at fraction 0.5 with 25 a group, 625 / 125 = 5. A row
        ' reads look, planned and actual fraction, planned and actual information, N1, N2, sigmas.
        ProcedureRun.StartWithEmptySheet()
        ProcedureRun.OpenReportWindows()
        Dim panel As ZENDEZO.PanelFrm = ProcedureRun.NewDesignPanel()
        panel.PanelObjects(54).V(0) = 2
        panel.PanelObjects(64).V(0) = 1
        panel.PanelObjects(85).V(0) = 1
        panel.PanelObjects(70).V(0) = "0.025"
        panel.PanelObjects(71).V(0) = "0.1"
        panel.PanelObjects(69).V(0) = "1"
        panel.PanelObjects(74).V(0) = "0"
        panel.PanelObjects(323).V(0) = "0.5"
        panel.PanelObjects(114).V(0) = "2"
        panel.PanelObjects(115).V(0) = "1"
        panel.PanelObjects(116).V(0) = "50"
        panel.PanelObjects(117).V(0) = "50"
        panel.PanelObjects(142).V(0) = "90"

        Dim procId As Integer = 504
        Dim newProc As New ZENDEZO.GSTwoMeansNI
        newProc.ComputeGroupSequentialDesign(procId, panel.PanelObjects, panel)
        GlobalSettings.IsProbabilityCalculated = False

        Dim report As String = GlobalSettings.LastOutputForm.TextControl1.Text
        Assert.Contains("10.50.555252521", report)
        Assert.Contains("2111010505021", report)
    End Sub

    ''' <summary>
    ''' The group-sequential design of two proportions (procedure 502, GSTwoProps): two equally
    ''' spaced looks, proportions 0.5 and 0.3, 100 subjects a group, and the information table.
    ''' </summary>
    <Fact>
    Public Sub TwoProportionsDesignReportsMaximumInformation()
        ' Unpooled variance of p1 - p2 (the procedure's VarEstType 1): 0.25 / 100 + 0.21 / 100 =
        ' 0.0046, so the maximum information is 1 / 0.0046 = 217.3913; the first look, at
        ' fraction 0.5, 108.6957.
        ProcedureRun.StartWithEmptySheet()
        ProcedureRun.OpenReportWindows()
        Dim panel As ZENDEZO.PanelFrm = ProcedureRun.NewDesignPanel()
        panel.PanelObjects(54).V(0) = 2
        panel.PanelObjects(64).V(0) = 1
        panel.PanelObjects(85).V(0) = 1
        panel.PanelObjects(70).V(0) = "0.025"
        panel.PanelObjects(71).V(0) = "0.1"
        panel.PanelObjects(69).V(0) = "0.5"
        panel.PanelObjects(74).V(0) = "0.3"
        panel.PanelObjects(116).V(0) = "100"
        panel.PanelObjects(117).V(0) = "100"
        panel.PanelObjects(142).V(0) = "90"

        Dim procId As Integer = 502
        Dim newProc As New ZENDEZO.GSTwoProps
        newProc.GSTwoPropProcessPanels(procId, panel.PanelObjects, panel)
        GlobalSettings.IsProbabilityCalculated = False

        Dim report As String = GlobalSettings.LastOutputForm.TextControl1.Text
        Assert.Contains("10.50.5108.695652", report)
        Assert.Contains("211217.391304", report)
    End Sub

    ''' <summary>
    ''' The two-sided design (design 2) of procedure 517: three equally spaced looks and the
    ''' Pocock-type spending function splitting alpha 0.05 over both sides, each look's boundaries
    ''' symmetric about 0 and the alpha spent adding up to 0.05.
    ''' </summary>
    <Fact>
    Public Sub TwoSidedDesignSplitsAlphaOverBothBoundaries()
        ' Lan-DeMets Pocock-type spending alpha(t) = alpha ln(1 + (e - 1) t): at t = 1/3,
        ' 0.05 ln(1.572761) = 0.0226416, 0.0113208 a side, so the first boundaries are
        ' +-Phi^-1(1 - 0.0113208) = +-2.279428. The last look spends 0.05 - 0.05 ln(2.145521) =
        ' 0.0118309, 0.05 in all. A one-sided copy of the looks would give 2.002014 and spend 0.10.
        ProcedureRun.StartWithEmptySheet()
        ProcedureRun.OpenReportWindows()
        Dim panel As ZENDEZO.PanelFrm = ProcedureRun.NewDesignPanel()
        panel.PanelObjects(41).V(0) = 1
        panel.PanelObjects(54).V(0) = 3
        panel.PanelObjects(85).V(0) = 2
        panel.PanelObjects(70).V(0) = "0.05"
        panel.PanelObjects(71).V(0) = "0.1"
        panel.PanelObjects(69).V(0) = "1"
        panel.PanelObjects(74).V(0) = "0"
        panel.PanelObjects(114).V(0) = "1"
        panel.PanelObjects(116).V(0) = "100"
        panel.PanelObjects(142).V(0) = "95"

        Dim procId As Integer = 517
        Dim newProc As New ZENDEZO.GSOneMeanZ
        newProc.RunGroupSequentialAnalysis(procId, panel.PanelObjects, panel)
        GlobalSettings.IsProbabilityCalculated = False

        ' Look, upper and lower boundary, fraction; later look, fraction, alpha spent at it, so far.
        Dim report As String = GlobalSettings.LastOutputForm.TextControl1.Text
        Assert.Contains("12.279428", report)
        Assert.Contains("-2.279428", report)
        Assert.Contains("310.01183087", report)
    End Sub

    ''' <summary>
    ''' A design whose first look holds data (ProcedureRun.FirstLookDesignPanel), the level names
    ''' (327, 328) empty, the margin 0.1 (336) of the designs of proportions and counts. Runs procId's entry
    ''' as PanelFrm dispatches it, and gives the report text; the full report (315 = 0) when asked, and
    ''' n2 in group 2 (117) when given.
    ''' </summary>
    Private Shared Function RunFirstLook(ByVal procId As Integer, ByVal values() As Double, ByVal groups() As Double, ByVal planned1 As String, ByVal planned2 As String, ByVal n As String, Optional ByVal fullReport As Boolean = False, Optional ByVal n2 As String = Nothing) As String
        Dim panel As ZENDEZO.PanelFrm = ProcedureRun.FirstLookDesignPanel(values, groups, planned1, planned2, n)
        If fullReport Then panel.PanelObjects(315).V(0) = 0
        If n2 IsNot Nothing Then panel.PanelObjects(117).V(0) = n2
        panel.PanelObjects(327).V(0) = ""
        panel.PanelObjects(328).V(0) = ""
        panel.PanelObjects(336).V(0) = "0.1"

        Select Case procId
            Case 500
                Dim newProc As New ZENDEZO.GSTwoMeans
                newProc.BuildGroupSequentialDesign(procId, panel.PanelObjects, panel)
            Case 505
                Dim newProc As New ZENDEZO.GSTwoMeansSM
                newProc.BuildGroupSequentialDesign(procId, panel.PanelObjects, panel)
            Case 508
                Dim newProc As New ZENDEZO.GSTwoPropsNI
                newProc.LoadDesignData(procId, panel.PanelObjects, panel)
            Case 509
                Dim newProc As New ZENDEZO.GSTwoPropsSM
                newProc.BuildDesign(procId, panel.PanelObjects, panel)
            Case 519
                Dim newProc As New ZENDEZO.GSOneMeanZNI
                newProc.LoadDesign(procId, panel.PanelObjects, panel)
            Case 522
                Dim newProc As New ZENDEZO.GSOneMeanZSM
                newProc.LoadPanelDesign(procId, panel.PanelObjects, panel)
            Case 525
                Dim newProc As New ZENDEZO.GSOneProp
                newProc.LoadDesign(procId, panel.PanelObjects, panel)
            Case 526
                Dim newProc As New ZENDEZO.GSOnePropNI
                newProc.LoadDesignParameters(procId, panel.PanelObjects, panel)
            Case 528
                Dim newProc As New ZENDEZO.GSTwoPoissons
                newProc.BuildStageDesign(procId, panel.PanelObjects, panel)
            Case 529
                Dim newProc As New ZENDEZO.GSTwoPoissonsNI
                newProc.ComputeGroupSequentialDesign(procId, panel.PanelObjects, panel)
            Case 530
                Dim newProc As New ZENDEZO.GSTwoPoissonsSM
                newProc.BuildGroupSequentialDesign(procId, panel.PanelObjects, panel)
            Case 531
                Dim newProc As New ZENDEZO.GSOnePoisson
                newProc.BuildGroupSequentialDesign(procId, panel.PanelObjects, panel)
            Case 532
                Dim newProc As New ZENDEZO.GSOnePoissonNI
                newProc.BuildDesignToPanel(procId, panel.PanelObjects, panel)
        End Select
        GlobalSettings.IsProbabilityCalculated = False
        Return GlobalSettings.LastOutputForm.TextControl1.Text
    End Function

    ''' <summary>
    ''' The two-means designs with a known sigma (500 GSTwoMeans, 505 GSTwoMeansSM) at a first look
    ''' holding group 1 (1, 3, 2, 4) and group 2 (0, 2, 1, 3).
    ''' </summary>
    <Theory>
    <InlineData(500)>
    <InlineData(505)>
    Public Sub TwoMeansFirstLookReportsZOfTheObservedDifference(ByVal procId As Integer)
        ' Means 2.5 and 1.5, each standard deviation Sqrt(5 / 3) = 1.2909944; with sigma 1 the
        ' error of the difference is Sqrt(1/4 + 1/4) = 0.7071068 and z = 1 / 0.7071068 = Sqrt(2) =
        ' 1.4142136. The look's information 1 / (1/4 + 1/4) = 2 is 0.08 of the maximum
        ' 1 / (1/50 + 1/50) = 25. Cells stand side by side: look, n1, n2, means, deviations, error;
        ' look, z, (no second statistic), fraction.
        Dim report As String = RunFirstLook(procId, {1, 3, 2, 4, 0, 2, 1, 3}, {1, 1, 1, 1, 2, 2, 2, 2}, "1", "0", "50")
        Assert.Contains("1442.51.51.290994448735811.2909944487358110.707106781186548]", report)
        Assert.Contains("11.4142135623730900.08]", report)
    End Sub

    ''' <summary>
    ''' The full report of 500 (GSTwoMeans) at the same first look ends with the final look's row:
    ''' look, Diff, the interval, Delta0 (not filled), the level.
    ''' </summary>
    <Fact>
    Public Sub TwoMeansFullReportGivesTheFirstLookInterval()
        ' At a first look the stage-wise interval is the fixed-sample one: Diff 1 -/+ z(0.975)
        ' 1.959964 x SE 0.7071068 = -0.3859 and 2.3859, at the 95 % of slot 142.
        Dim report As String = RunFirstLook(500, {1, 3, 2, 4, 0, 2, 1, 3}, {1, 1, 1, 1, 2, 2, 2, 2}, "1", "0", "50", True)
        Assert.Contains("11-0.3859038243499682.38590382434997095%]", report)
    End Sub

    ''' <summary>
    ''' The full report of 500 (GSTwoMeans) at the same first look, 100 planned in group 1 and 50 in
    ''' group 2: the information table projects the last look's sizes in the planned 2 : 1 split.
    ''' </summary>
    <Fact>
    Public Sub TwoMeansFirstLookProjectsTheLastLookInThePlannedSplit()
        ' Maximum information 1 / (1/100 + 1/50) = 33.33 stays for the last look, so n2 = 33.33 x
        ' (1^2 / 2 + 1^2) = 50 and n1 = 2 x 50 = 100. Rows: look, planned and actual fraction,
        ' planned and actual information, n1, n2, sigmas; look 1 holds the 4 and 4 observed.
        Dim report As String = RunFirstLook(500, {1, 3, 2, 4, 0, 2, 1, 3}, {1, 1, 1, 1, 2, 2, 2, 2}, "1", "0", "100", True, "50")
        Assert.Contains("10.50.0616.666666666666724411], 21133.333333333333333.33333333333331005011]", report)
    End Sub

    ''' <summary>
    ''' The one-mean designs with a known sigma (519 GSOneMeanZNI, 522 GSOneMeanZSM) at a first look
    ''' holding 1, 3, 2, 4, against the null mean 2.
    ''' </summary>
    <Theory>
    <InlineData(519)>
    <InlineData(522)>
    Public Sub OneMeanFirstLookReportsZAgainstTheNullMean(ByVal procId As Integer)
        ' Mean 2.5, standard deviation 1.2909944; with sigma 1 the error is 1 / Sqrt(4) = 0.5, so
        ' z = (2.5 - 2) / 0.5 = 1, and P(Z > 1) = 0.1586553. The look's information 4 is 0.04 of
        ' 100. Cells: look, n, mean, deviation, difference, error; look, z, (none), fraction;
        ' look, probability.
        Dim report As String = RunFirstLook(procId, {1, 3, 2, 4}, Nothing, "3", "2", "100")
        Assert.Contains("142.51.290994448735810.50.5]", report)
        Assert.Contains("1100.04]", report)
        Assert.Contains("10.158655253931473", report)
    End Sub

    ''' <summary>
    ''' The two-proportions designs against the margin 0.1 (508 GSTwoPropsNI for non-inferiority,
    ''' 509 GSTwoPropsSM for superiority) at a first look holding group 1 (1, 1, 1, 0) and group 2
    ''' (1, 0, 0, 0).
    ''' </summary>
    <Theory>
    <InlineData(508, "11.14309521329882")>
    <InlineData(509, "10.48989794855663")>
    Public Sub TwoProportionsFirstLookReportsTheDifferenceAndItsError(ByVal procId As Integer, ByVal z As String)
        ' Proportions 3/4 and 1/4, difference 0.5, unpooled error Sqrt(2 * 0.75 * 0.25 / 4) =
        ' Sqrt(0.09375) = 0.3061862. z takes off the continuity correction (1/4 + 1/4) / 2 = 0.25
        ' and shifts by the margin, up for non-inferiority: (0.5 + 0.1 - 0.25) / 0.3061862 =
        ' 1.1430952, down for superiority: (0.5 - 0.1 - 0.25) / 0.3061862 = 0.4898979. Cells:
        ' look, n1, n2, successes, proportions, difference, error.
        Dim report As String = RunFirstLook(procId, {1, 1, 1, 0, 1, 0, 0, 0}, {1, 1, 1, 1, 2, 2, 2, 2}, "0.5", "0.3", "100")
        Assert.Contains("144310.750.250.50.306186217847897]", report)
        Assert.Contains(z, report)
    End Sub

    ''' <summary>
    ''' The one-proportion designs (525 GSOneProp, 526 GSOnePropNI) at a first look holding 1, 1,
    ''' 1, 0, against the null proportion 0.5.
    ''' </summary>
    <Theory>
    <InlineData(525)>
    <InlineData(526)>
    Public Sub OneProportionFirstLookReportsZOfTheObservedProportion(ByVal procId As Integer)
        ' 3 successes of 4: p = 0.75, difference 0.25, error Sqrt(0.75 * 0.25 / 4) = 0.2165064,
        ' z = 0.25 / 0.2165064 = 2 / Sqrt(3) = 1.1547005. Cells: look, n, successes, proportion,
        ' (none), difference, error.
        Dim report As String = RunFirstLook(procId, {1, 1, 1, 0}, Nothing, "0.7", "0.5", "100")
        Assert.Contains("1430.7500.250.21650635094611]", report)
        Assert.Contains("11.15470053837925", report)
    End Sub

    ''' <summary>
    ''' The two-Poisson designs (528 GSTwoPoissons, 529 GSTwoPoissonsNI, 530 GSTwoPoissonsSM) at a
    ''' first look holding the counts 2, 3, 1, 2 in group 1 and 1, 0, 2, 1 in group 2.
    ''' </summary>
    <Theory>
    <InlineData(528)>
    <InlineData(529)>
    <InlineData(530)>
    Public Sub TwoPoissonsFirstLookReportsZOfTheRateDifference(ByVal procId As Integer)
        ' Rates 8/4 = 2 and 4/4 = 1, difference 1, error Sqrt(2/4 + 1/4) = 0.8660254, z =
        ' 1 / 0.8660254 = 1.1547005. Cells: look, n1, n2, rates, difference, error.
        Dim report As String = RunFirstLook(procId, {2, 3, 1, 2, 1, 0, 2, 1}, {1, 1, 1, 1, 2, 2, 2, 2}, "2", "1", "100")
        Assert.Contains("1442110.866025403784439]", report)
        Assert.Contains("11.15470053837925", report)
    End Sub

    ''' <summary>
    ''' The full report of 528 (GSTwoPoissons) at the same first look, 100 planned in group 1 and 50
    ''' in group 2: the look-1 table projects the last look's sizes in the planned 2 : 1 split.
    ''' </summary>
    <Fact>
    Public Sub TwoPoissonsFirstLookProjectsTheLastLookInThePlannedSplit()
        ' Maximum information 1 / (2/100 + 1/50) = 25, so n1 = 25 x (2 + 1 x 2) = 100 and n2 =
        ' 100 / 2 = 50. Rows: look, planned and actual fraction, planned and actual information,
        ' n1, n2, rates; look 1 holds the 4 and 4 observed, information 1 / (2/4 + 1/4) = 1.333.
        Dim report As String = RunFirstLook(528, {2, 3, 1, 2, 1, 0, 2, 1}, {1, 1, 1, 1, 2, 2, 2, 2}, "2", "1", "100", True, "50")
        Assert.Contains("10.50.053333333333333312.51.333333333333334421], 21125251005021]", report)
    End Sub

    ''' <summary>
    ''' The one-Poisson designs (531 GSOnePoisson, 532 GSOnePoissonNI) at a first look holding the
    ''' counts 2, 3, 1, 2, against the null rate 1.
    ''' </summary>
    <Theory>
    <InlineData(531)>
    <InlineData(532)>
    Public Sub OnePoissonFirstLookReportsZAgainstTheNullRate(ByVal procId As Integer)
        ' Rate 8/4 = 2, difference 1; the error under the null rate, Sqrt(1 / 4) = 0.5, gives z = 2.
        ' The look's information 4 / 1 is 0.04 of 100. Cells: look, n, rate, (none), difference,
        ' error; look, z, (none), fraction.
        Dim report As String = RunFirstLook(procId, {2, 3, 1, 2}, Nothing, "2", "1", "100")
        Assert.Contains("142010.5]", report)
        Assert.Contains("1200.04]", report)
    End Sub

End Class
