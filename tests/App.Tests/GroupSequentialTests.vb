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

End Class
