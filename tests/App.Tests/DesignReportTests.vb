''' <summary>
''' The group-sequential design of one proportion with simulation (procedure 527, GSOnePropSM,
''' as PanelFrm dispatches it): the procedure window's panel giving two equally spaced looks, the
''' O'Brien-Fleming-type spending function, a one-sided alpha, the proportions, the number of
''' simulated trials and the random seed, and the report window showing each look's efficacy
''' boundary, in the boundary table and in the table of simulated first crossings.
''' </summary>
Public Class DesignReportTests

    <Fact>
    Public Sub OnePropDesignReportsBoundariesAndSimulatedCrossings()
        ' O'Brien-Fleming-type spending of a one-sided 0.025 at t = 0.5 and 1 gives z 2.9626 and
        ' 1.9686 (as for procedure 517; gsDesign's sfLDOF, k = 2: 2.9626, 1.9686), at 50 and 100
        ' subjects. Each of the 20 simulated trials draws 100 outcomes of success chance 0.95; its
        ' z at a look is (p - 0.5) / Sqrt(0.5 * 0.5 / n). Crossing 2.9626 at 50 subjects needs
        ' p above 0.5 + 2.9626 * 0.07071 = 0.7095, 36 successes or more: falling short has
        ' binomial chance 1.3E-8 per trial. So all 20 trials stop at look 1 (share 1) and none is
        ' left to cross at look 2 (share 0).
        ' What the start sets: the data window's sheets, the message table's size, the precision
        ' exponent and the report font; the data columns are empty, so no look holds data.
        GlobalSettings.BarSpacing = 1000
        ProcedureRun.StartWithEmptySheet()
        ProcedureRun.OpenReportWindows()

        ' The slots its entry reads: data column 1 by stage column 2, 2 looks (54), design 1
        ' (41 = 0) with the upper alternative (64 = 1), spending function 1 (85), alpha (70) and
        ' beta (71), the proportion 0.95 against the null 0.5 (69, 74), N 100 (116), equal spacing
        ' (6 = 0); the design scenario (17), the simulated table (173) with the report in full
        ' (315 = 0), 20 trials (320), a trial stopping at its first crossing (321 = 0), and the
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
        panel.PanelObjects(69).V(0) = "0.95"
        panel.PanelObjects(74).V(0) = "0.5"
        panel.PanelObjects(116).V(0) = "100"
        panel.PanelObjects(142).V(0) = "95"
        panel.PanelObjects(149).V(0) = "0.9"
        panel.PanelObjects(17).V(0) = 1
        panel.PanelObjects(173).V(0) = 1
        panel.PanelObjects(320).V(0) = 20
        panel.PanelObjects(312).V(0) = 1
        panel.PanelObjects(39).V(0) = "4321"

        Dim procId As Integer = 527
        Dim newProc As New ZENDEZO.GSOnePropSM
        newProc.PowerDesignGSOnePropSM(procId, panel.PanelObjects, panel)
        GlobalSettings.IsProbabilityCalculated = False

        Dim report As String = GlobalSettings.LastOutputForm.TextControl1.Text
        ' The cells of a row stand side by side, as their separators are blank. The boundary
        ' table: look, (no statistic), boundary, information fraction. The simulated table: look,
        ' subjects, (no statistic), boundary, share of the trials first crossing there.
        Assert.Contains("12.962588042727940.5]", report)
        Assert.Contains("21.968573094875111]", report)
        Assert.Contains("1502.962588042727941], ", report)
        Assert.Contains("21001.968573094875110], ", report)
    End Sub

End Class
