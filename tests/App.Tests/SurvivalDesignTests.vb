''' <summary>
''' The group-sequential designs of survival (procedures 503, 510, 516, 534, 535, 536, as PanelFrm
''' dispatches them): the procedure window's panel giving two looks, the planned hazard rates,
''' subjects, accrual and study time, and the data window holding the look times and each
''' subject's group, event, entry and exit; the report window showing the design's maximum
''' information and the first look's events, hazard rates, their difference and z.
''' </summary>
Public Class SurvivalDesignTests

    ''' <summary>
    ''' Column 1 holds the look time 12; a row a subject: group (2), event (3), entry (4), exit (5).
    ''' The slots the entries read: look times in column 1 (121), groups in 2 (126), events in 3
    ''' (63), entry and exit in 4 and 5 (334, 335); 2 looks (54), 1 with data (337), design 1 with
    ''' the upper alternative (64 = 1), spending function 1 (85), alpha and beta (70, 71), hazards
    ''' 0.1 (69, 74), margin 0.05 (372), N 100 a group (116, 117), accrual 12 (342) with 50 % at
    ''' mid-accrual (344), study time 24 (349), equal spacing (6 = 0), the brief report (315 = 1).
    ''' Runs procId's entry as PanelFrm dispatches it and gives the report text. With dataLooks 2
    ''' both looks hold data: look 2 at month 24, and a ninth subject in group 2 enters at 13 and
    ''' has its event at 16.
    ''' </summary>
    Private Shared Function RunSurvivalDesign(ByVal procId As Integer, Optional ByVal dataLooks As Integer = 1) As String
        Dim grid As ZENDEZO.GrdFrm = ProcedureRun.StartWithEmptySheet()
        Dim subjects(,) As Double = {{1, 1, 0, 4}, {1, 0, 1, 20}, {1, 1, 2, 8}, {1, 0, 3, 20},
                                     {2, 1, 0, 6}, {2, 0, 1, 20}, {2, 1, 2, 10}, {2, 0, 3, 20}}
        grid.Sheet.SetValue(0, 0, 12.0)
        For row As Integer = 0 To 7
            For col As Integer = 0 To 3
                grid.Sheet.SetValue(row, col + 1, subjects(row, col))
            Next
        Next
        If dataLooks = 2 Then
            Dim ninth() As Double = {2, 1, 13, 16}
            grid.Sheet.SetValue(1, 0, 24.0)
            For col As Integer = 0 To 3
                grid.Sheet.SetValue(8, col + 1, ninth(col))
            Next
        End If
        ProcedureRun.OpenReportWindows()

        Dim panel As ZENDEZO.PanelFrm = ProcedureRun.NewPanel(380)
        For Each textSlot As Integer In {5, 7, 8, 20, 21, 58, 59, 60, 61, 316, 317, 318, 319, 327, 328}
            panel.PanelObjects(textSlot).V(0) = ""
        Next
        panel.PanelObjects(121).V(0) = "1"
        panel.PanelObjects(126).V(0) = "2"
        panel.PanelObjects(63).V(0) = "3"
        panel.PanelObjects(334).V(0) = "4"
        panel.PanelObjects(335).V(0) = "5"
        panel.PanelObjects(54).V(0) = 2
        panel.PanelObjects(337).V(0) = dataLooks
        panel.PanelObjects(64).V(0) = 1
        panel.PanelObjects(85).V(0) = 1
        panel.PanelObjects(70).V(0) = "0.025"
        panel.PanelObjects(71).V(0) = "0.1"
        panel.PanelObjects(69).V(0) = "0.1"
        panel.PanelObjects(74).V(0) = "0.1"
        panel.PanelObjects(372).V(0) = "0.05"
        panel.PanelObjects(116).V(0) = "100"
        panel.PanelObjects(117).V(0) = "100"
        panel.PanelObjects(142).V(0) = "95"
        panel.PanelObjects(342).V(0) = "12"
        panel.PanelObjects(344).V(0) = "50"
        panel.PanelObjects(349).V(0) = "24"
        panel.PanelObjects(315).V(0) = 1

        Select Case procId
            Case 503
                Dim newProc As New ZENDEZO.GSTwoSurv
                newProc.ComputeGroupSequential(procId, panel.PanelObjects, panel)
            Case 510
                Dim newProc As New ZENDEZO.GSTwoSurvNI
                newProc.LoadGroupSequentialDesign(procId, panel.PanelObjects, panel)
            Case 516
                Dim newProc As New ZENDEZO.GSTwoSurvSM
                newProc.LoadDesignFromPanel(procId, panel.PanelObjects, panel)
            Case 534
                Dim newProc As New ZENDEZO.GSOneSurv
                newProc.LoadDesign(procId, panel.PanelObjects, panel)
            Case 535
                Dim newProc As New ZENDEZO.GSOneSurvNI
                newProc.ComputeSurvivalDesign(procId, panel.PanelObjects, panel)
            Case 536
                Dim newProc As New ZENDEZO.GSOneSurvSM
                newProc.SMBtn(procId, panel.PanelObjects, panel)
        End Select
        GlobalSettings.IsProbabilityCalculated = False
        Return GlobalSettings.LastOutputForm.TextControl1.Text
    End Function

    <Fact>
    Public Sub TwoSurvivalCurvesDesignReportsInformationAndFirstLookRates()
        ' The plan: hazard 0.1 in both groups, 100 subjects a group entering evenly over 12
        ' months (50 % accrued at mid-accrual), study end 24. A subject's chance of an event by the
        ' end is P = 1 - (e^-1.2 - e^-2.4) / 1.2 = 0.8246031, so the maximum information of the
        ' hazard difference is 1 / (2 * 0.1^2 / (100 P)) = 4123.015589. At the planned look, month
        ' 12, all have entered and P(12) = 1 - (1 - e^-1.2) / 1.2 = 0.4176618: information 2088.309.
        ' Look 1 at month 12 (the one look with data): group 1 enters at 0, 1, 2, 3 and leaves at
        ' 4 (event), 20 (censored), 8 (event), 20 (censored): exposure to 12 is 4 + 11 + 6 + 9 = 30,
        ' 2 events, rate 0.0666667; group 2 leaves at 6, 20, 10, 20: exposure 6 + 11 + 8 + 9 = 34,
        ' rate 2 / 34 = 0.0588235. Difference 0.0078431, error Sqrt(2 / 30^2 + 2 / 34^2) = 0.0628675,
        ' z = 0.1247566. The look's information 1 / (0.1^2 / 2 + 0.1^2 / 2) = 100 is 0.0242541 of
        ' the maximum.
        Dim report As String = RunSurvivalDesign(510)

        ' Cells stand side by side (blank separators), unrounded. The look row: look, N1, N2,
        ' events 1 and 2, rates, difference, error. The stage row: look, z, ..., fraction.
        Assert.Contains("4123.01558907", report)
        Assert.Contains("2088.3092163008", report)
        Assert.Contains("144220.06666666666666670.05882352941176470.007843137254901960.0628675276", report)
        Assert.Contains("10.124756572310", report)
        Assert.Contains("0.024254092141", report)
    End Sub

    ''' <summary>
    ''' The two-sample survival designs 503 (GSTwoSurv) and 516 (GSTwoSurvSM) read the same first
    ''' look as 510: the same rates, difference, error and z.
    ''' </summary>
    <Theory>
    <InlineData(503)>
    <InlineData(516)>
    Public Sub TwoSurvivalCurvesFirstLookReportsRatesAndZ(ByVal procId As Integer)
        ' As worked out for 510: rates 2 / 30 and 2 / 34, difference 0.0078431, error 0.0628675,
        ' z = 0.1247566, at 0.0242541 of the maximum information 4123.0156.
        Dim report As String = RunSurvivalDesign(procId)
        Assert.Contains("4123.01558907", report)
        Assert.Contains("144220.06666666666666670.05882352941176470.007843137254901960.0628675276", report)
        Assert.Contains("10.124756572310", report)
    End Sub

    ''' <summary>
    ''' The one-sample survival designs (534 GSOneSurv, 535 GSOneSurvNI, 536 GSOneSurvSM) pool the
    ''' eight subjects into one sample against the null hazard 0.1 (slot 74) and its margin 0.05.
    ''' </summary>
    <Theory>
    <InlineData(534, "10.884930329778")>
    <InlineData(535, "10.344578258389")>
    <InlineData(536, "10.997444869669")>
    Public Sub OneSurvivalCurveFirstLookReportsRateAgainstTheNullHazard(ByVal procId As Integer, ByVal probability As String)
        ' Exposure to month 12: 30 + 34 = 64 with 4 events, rate 4 / 64 = 0.0625; against 0.1 the
        ' difference is -0.0375 and the error Sqrt(0.0625 / 64) = 0.03125, so z = -1.2 and
        ' P(Z > -1.2) = 0.8849303. Non-inferiority adds the margin: z = 0.0125 / 0.03125 = 0.4,
        ' P = 0.3445783; superiority takes it off: z = -0.0875 / 0.03125 = -2.8, P = 0.9974449.
        ' Cells: look, n, events, rate, (none), difference, error; look, probability.
        Dim report As String = RunSurvivalDesign(procId)
        Assert.Contains("1840.06250-0.03750.03125]", report)
        Assert.Contains(probability, report)
    End Sub

    ''' <summary>
    ''' With data at both planned looks, each survival design builds its final look afresh from the
    ''' looks before it and reports look 2 beside look 1.
    ''' </summary>
    <Theory>
    <InlineData(503, "245230.04347826086956520.0566037735849057-0.0131255127153404")>
    <InlineData(510, "245230.04347826086956520.0566037735849057-0.0131255127153404")>
    <InlineData(516, "245230.04347826086956520.0566037735849057-0.0131255127153404")>
    <InlineData(534, "2950.05050505050505050-0.0494949494949495")>
    <InlineData(535, "2950.05050505050505050-0.0494949494949495")>
    <InlineData(536, "2950.05050505050505050-0.0494949494949495")>
    Public Sub SurvivalDesignWithEveryLookObservedReportsTheFinalLook(ByVal procId As Integer, ByVal finalLook As String)
        ' Exposure to month 24: group 1 4 + 19 + 6 + 17 = 46 with 2 events, rate 0.0434783; group
        ' 2 6 + 19 + 8 + 17 + 3 = 53 with 3 events, rate 0.0566038; difference -0.0131255. Pooled:
        ' 99 with 5 events, rate 0.0505051, against the null hazard 0.1 a difference of -0.0494949.
        ' Cells: look, n (or n1, n2), events, rates, (none), difference.
        Dim report As String = Nothing
        Assert.False(ProcedureRun.AnswerFirstButton(Sub() report = RunSurvivalDesign(procId, 2)))
        Assert.Contains(finalLook, report)
    End Sub

    ''' <summary>
    ''' The simulated designs draw each subject's entry from the accrual law (PlotFrameLayout.
    ''' ComputeExpectedDuration) whose rate SolveDecayRate finds from the percent of the accrual at
    ''' which half the subjects have entered.
    ''' </summary>
    <Fact>
    Public Sub SimulatedEntriesReachHalfTheSubjectsAtTheGivenPercentOfTheAccrual()
        ' Half the subjects by 25 % of an accrual of 12 months: half the entries fall before month
        ' 3, and all of them within the 12 months.
        TextBuilder.SetSeed(1)
        Dim early As Integer = 0
        For draw As Integer = 1 To 2000
            Dim entry As Double = PlotFrameLayout.ComputeExpectedDuration(0, 25, 0, 12)
            Assert.InRange(entry, 0.0, 12.0)
            If entry < 3 Then early += 1
        Next
        Assert.InRange(early / 2000, 0.46, 0.54)
    End Sub

    ''' <summary>
    ''' A simulated look at which one group has nobody yet (PlotFrameLayout.
    ''' ComputeWeightedRiskStatistic, as GSTwoSurv calls it) gives no statistic, which the
    ''' simulation counts as a failed evaluation.
    ''' </summary>
    <Fact>
    Public Sub SimulatedLookWithAnEmptyGroupGivesNoStatistic()
        ' Cutoff at 0.5 of month 4, month 2: group 1's subject enters at 0 and has its event at 1; group 2's
        ' enters at 3, after the cutoff.
        Dim events1, events2 As Double
        Dim z As Double = CDbl(PlotFrameLayout.ComputeWeightedRiskStatistic(1, 1, {0.0, 0.0}, {0.0, 3.0}, {0.0, 1.0}, {0.0, 5.0}, {0.0, 1.0}, {0.0, 1.0}, 1, {0.0, 0.5}, 4.0, events1, events2))
        Assert.Equal(-1.7E+308, z)
    End Sub

End Class
