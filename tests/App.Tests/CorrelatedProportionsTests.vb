''' <summary>
''' Two correlated proportions (Props2corr2014, procedures 349 to 351 as PanelFrm dispatches them):
''' the four counts of a paired two-by-two table typed into the procedure window's panel, and the
''' report window showing both proportions, their difference and its score tests (Tango's), each
''' against a null difference or an equivalence margin.
''' </summary>
Public Class CorrelatedProportionsTests

    <Fact>
    Public Sub DifferenceOfPairedProportionsIsTestedAgainstItsNull()
        ' Counts 10 and 30 in the first row, 20 and 40 in the second: n = 100, the first
        ' proportion (10 + 30) / 100 = 0.4, the second (10 + 20) / 100 = 0.3, difference 0.1. At a
        ' null difference of 0 the score statistic is (30 - 20) / Sqrt(30 + 20) = 1.41421356, whose
        ' normal probability is 0.92135040; its square 2 has the chi-square probability 0.15729921
        ' on 1 df. Procedures 349 and 351 take this path.
        Dim report As String = RunPairedTable(349)
        Assert.Contains("0.40.30.11.41421356237", report)
        Assert.Contains("0.92135039647", report)
        Assert.Contains("0.40.30.120.157299207", report)
    End Sub

    <Fact>
    Public Sub EquivalenceTakesTheLargerOfTheTwoOneSidedProbabilities()
        ' Procedure 350 tests the same table for equivalence within -0.2 and 0.2. With b = 30,
        ' c = 20 and n = 100 the restricted estimate of the second discordant proportion at d is
        ' q = (Sqrt(B^2 - 4AC) - B) / (2A) with A = 2n, B = -(b + c) + (2n - b + c) d and
        ' C = -c d (1 - d), and z = (b - c - n d) / Sqrt(n (2q + d (1 - d))). At d = -0.2:
        ' B = -88, C = 4.8, q = (62.4820 + 88) / 400 = 0.3762050, z = 30 / Sqrt(51.2410) =
        ' 4.19095, upper-tail probability 1.389E-05. At d = 0.2: B = -12, C = -3.2,
        ' q = (52 + 12) / 400 = 0.16, z = -10 / Sqrt(48) = -1.44338, probability 0.07445734,
        ' which is the equivalence probability.
        Dim report As String = RunPairedTable(350)
        Assert.Contains("-0.20.2]", report)
        Assert.Contains("0.14.19094982", report)
        Assert.Contains("-1.443375672974060.07445733658940530.074457336589", report)
    End Sub

    <Fact>
    Public Sub RejectedNullDifferenceLeavesTheReportOptionsAsSet()
        ' A null difference of 1 lies outside -1 to 1, so the run stops with a message. The two
        ' report options that the run switches off while it writes (the options window's check
        ' boxes, GlobalSettings.ValueFontSize and RightMarginValue) are set back as the user left
        ' them.
        Dim fontSize As Integer = GlobalSettings.ValueFontSize
        Dim rightMargin As Integer = GlobalSettings.RightMarginValue
        GlobalSettings.ValueFontSize = 1
        GlobalSettings.RightMarginValue = 1
        Try
            Assert.True(ProcedureRun.AnswerFirstButton(Sub() RunPairedTable(349, "1")))
            Assert.Equal(1, GlobalSettings.ValueFontSize)
            Assert.Equal(1, GlobalSettings.RightMarginValue)
        Finally
            GlobalSettings.ValueFontSize = fontSize
            GlobalSettings.RightMarginValue = rightMargin
        End Try
    End Sub

    ''' <summary>
    ''' Runs the procedure on the table 10, 30 / 20, 40 as the panel holds it (input type 0: the
    ''' counts in slots 1, 3, 2 and 4), 95% limits, alpha 0.05, a null difference 0 (or the one given) and ratio 1,
    ''' the margins -0.2 to 0.2 and 0.8 to 1.25, and every report switch and test row on.
    ''' </summary>
    Private Shared Function RunPairedTable(ByVal procId As Integer, Optional ByVal nullDifference As String = "0") As String
        ProcedureRun.StartWithEmptySheet()
        ProcedureRun.OpenReportWindows()
        Dim panel As ZENDEZO.PanelFrm = ProcedureRun.NewPanel(520)
        Dim slots() As Object = {1, "10", 3, "30", 2, "20", 4, "40", 5, "95", 6, "0.05", 470, nullDifference, 473, "1",
                                 487, "0.2", 488, "-0.2", 490, "1.25", 491, "0.8"}
        For i As Integer = 0 To slots.Length - 1 Step 2
            panel.PanelObjects(CInt(slots(i))).V(0) = slots(i + 1)
        Next
        For Each slot As Integer In {461, 462, 463, 464, 465, 466, 467, 468, 476, 479, 484, 489, 492}
            panel.PanelObjects(slot).V(0) = 1
        Next
        Dim newProc As New ZENDEZO.Props2corr2014
        newProc.RunBreakAnalysis(procId, panel.PanelObjects, panel)
        GlobalSettings.IsProbabilityCalculated = False
        Return GlobalSettings.LastOutputForm.TextControl1.Text
    End Function

    <Fact>
    Public Sub HybridScoreLimitsOfTheDifferenceStayWithinMinusOneAndOne()
        ' All 20 pairs in the second row's first cell: the first proportion is 0, the second 1 and
        ' the difference -1. The hybrid score interval (method 1, as RunFullAnalysis asks for it at
        ' z = 1.96) has the lower limit -1, which rounding can put a hair below -1; it stays -1.
        Dim table As New Calculation.Cursor2
        table.CellC = 20
        Dim limits As EstimateTypes.ConLimType
        BoundsCalculator.ComputeLimits(1, table, 1.96, limits)
        Assert.Equal(-1.0, limits.Value, 12)
        Assert.Equal(-1.0, limits.Lower, 12)
        Assert.True(limits.Lower <= limits.Upper)
    End Sub

End Class
