''' <summary>
''' The group-sequential design of one Poisson rate with simulation (procedure 533,
''' GSOnePoissonSM, as PanelFrm dispatches it): the procedure window's panel giving two equally
''' spaced looks, the O'Brien-Fleming-type spending function, a one-sided alpha, the rates, the
''' number of simulated trials and the random seed, and the report window showing each look's
''' efficacy boundary and the share of the simulated trials that first cross it there.
''' </summary>
Public Class GroupSequentialSimulationTests

    ''' <summary>
    ''' Runs the design through its entry, with runs simulated trials started from seed, and gives
    ''' back the report text.
    ''' </summary>
    Private Shared Function RunDesign(ByVal rate As String, ByVal runs As Integer, ByVal seed As String) As String
        ' What the start sets: the data window's sheets, the message table's size, the precision
        ' exponent and the largest count a Poisson draw searches to (options window), and the
        ' report font. The data columns named in the panel are empty, so no look holds data and
        ' the simulation runs from the start of the trial.
        GlobalSettings.BarSpacing = 1000
        ProcedureRun.StartWithEmptySheet()
        ProcedureRun.OpenReportWindows()

        ' The slots its entry reads: data column 1 by stage column 2, 2 looks (54), design 1
        ' (41 = 0) with the upper alternative (64 = 1), spending function 1 (85), alpha (70) and
        ' beta (71), the rate against the null rate 1 (69, 74), N 100 (116), equal spacing (6 = 0);
        ' the design scenario (17), the simulated table (173) with the report in full (315 = 0),
        ' the number of trials (320), a trial stopping at its first crossing (321 = 0), and the
        ' seed (39) taken because its switch (312) is on.
        Dim panel As ZENDEZO.PanelFrm = ProcedureRun.NewPanel(340)
        For Each textSlot As Integer In {5, 7, 8, 20, 58, 59, 60, 61, 316, 317, 318, 319, 327, 328}
            panel.PanelObjects(textSlot).V(0) = ""
        Next
        panel.PanelObjects(63).V(0) = "1"
        panel.PanelObjects(121).V(0) = "2"
        panel.PanelObjects(54).V(0) = 2
        panel.PanelObjects(64).V(0) = 1
        panel.PanelObjects(85).V(0) = 1
        panel.PanelObjects(70).V(0) = "0.025"
        panel.PanelObjects(71).V(0) = "0.1"
        panel.PanelObjects(69).V(0) = rate
        panel.PanelObjects(74).V(0) = "1"
        panel.PanelObjects(116).V(0) = "100"
        panel.PanelObjects(142).V(0) = "95"
        panel.PanelObjects(149).V(0) = "0.9"
        panel.PanelObjects(17).V(0) = 1
        panel.PanelObjects(173).V(0) = 1
        panel.PanelObjects(320).V(0) = runs
        panel.PanelObjects(312).V(0) = 1
        panel.PanelObjects(39).V(0) = seed

        Dim procId As Integer = 533
        Dim newProc As New ZENDEZO.GSOnePoissonSM
        newProc.BuildGroupSequentialDesign(procId, panel.PanelObjects, panel)
        GlobalSettings.IsProbabilityCalculated = False
        Return GlobalSettings.LastOutputForm.TextControl1.Text
    End Function

    ''' <summary>The simulated share in the row of the look whose count and boundary open it.</summary>
    Private Shared Function Share(ByVal report As String, ByVal rowStart As String) As Double
        Dim at As Integer = report.IndexOf(rowStart) + rowStart.Length
        Return CDbl(report.Substring(at, report.IndexOf("]", at) - at))
    End Function

    <Fact>
    Public Sub OnePoissonDesignSimulatesFirstCrossingsOfItsBoundaries()
        ' The boundaries do not depend on the rates: O'Brien-Fleming-type spending of a one-sided
        ' 0.025 at t = 0.5 and 1 gives z 2.9626 and 1.9686 (as for procedure 517), at 50 and 100
        ' subjects. Each of the 20 simulated trials draws 100 Poisson counts of rate 3; its z at
        ' a look is (mean - 1) / Sqrt(1 / n). Crossing 2.9626 at 50 subjects needs a mean above
        ' 1 + 2.9626 * 0.1414 = 1.419, a total above 70.95, where the total is Poisson(150), sd
        ' 12.2: falling short is 6.5 sd away (under 1E-10 per trial). So all 20 trials stop at
        ' look 1 (share 1), none is left to cross at look 2 (share 0). The header shows the 20
        ' trials and the seed, as the seed line writes it (its label empty).
        Dim report As String = RunDesign("3", 20, "4321")
        Assert.Contains("], 20], 4321], ", report)
        Assert.Contains("1502.962588042727941], ", report)
        Assert.Contains("21001.968573094875110], ", report)
    End Sub

    <Fact>
    Public Sub SimulationRepeatsFromItsSeedAndFirstCrossingSharesSumToAtMostOne()
        ' Rate 1.3: z has mean 2.12 at 50 subjects and 3 at 100 (sd about 1.14), so about a
        ' quarter of the trials stop at look 1 and most of the rest at look 2: shares that vary
        ' with the draws. Each share is a count of the 200 trials, and a trial counts only at its
        ' first crossing, so the two shares sum to at most 1. The same seed gives the same
        ' shares; another seed gives other shares.
        Dim first As String = RunDesign("1.3", 200, "4321")
        Dim again As String = RunDesign("1.3", 200, "4321")
        Dim other As String = RunDesign("1.3", 200, "987")
        Dim look1 As Double = Share(first, "1502.96258804272794")
        Dim look2 As Double = Share(first, "21001.96857309487511")
        Assert.Equal(Math.Round(look1 * 200), look1 * 200, 9)
        Assert.Equal(Math.Round(look2 * 200), look2 * 200, 9)
        Assert.InRange(look1, 0.05, 0.5)
        Assert.InRange(look1 + look2, 0.6, 1.0)
        Assert.Equal({look1, look2}, {Share(again, "1502.96258804272794"), Share(again, "21001.96857309487511")})
        Assert.NotEqual({look1, look2}, {Share(other, "1502.96258804272794"), Share(other, "21001.96857309487511")})
    End Sub

End Class
