''' <summary>
''' The group-sequential design of one mean with the t statistic (procedure 524, GSOneMeanTSM, as
''' PanelFrm dispatches it) once its first look holds data in the data window: the report shows
''' the look's t statistic and the information fractions of the looks still to come, rescaled
''' (RemainLookProps PrratioK) from the fraction observed up to 1.
''' </summary>
Public Class GroupSequentialTTests

    <Fact>
    Public Sub FirstLookWithDataRescalesTheRemainingInformationFractions()
        ' Three equal looks of N 90 with sigma 1 plan fractions 1/3, 2/3, 1 (information 30, 60,
        ' 90). Look 1 holds 36 values, 0 and 2 alternating: fraction 36 / 90 = 0.4, information 36,
        ' df 35; mean 1, SD Sqrt(36 / 35) = 1.01418510567422, SE SD / 6 = 0.169030850945703, and
        ' t = 1 / SE = Sqrt(35) = 5.91607978309962. Look 2 is rescaled from 0.4 up to 1:
        ' 0.4 + 0.6 * (2/3 - 1/3) / (1 - 1/3) = 0.7, information 90 * 0.7 = 63, N 63, df 62 (the
        ' plan's 2/3 and 60 if the fractions were not rescaled).
        Dim grid As ZENDEZO.GrdFrm = ProcedureRun.StartWithEmptySheet()
        For row As Integer = 0 To 35
            grid.Sheet.SetValue(row, 0, If(row Mod 2 = 0, 0.0, 2.0))
            grid.Sheet.SetValue(row, 1, 1.0)
        Next
        ProcedureRun.OpenReportWindows()

        ' The slots its entry reads: data column 1 by stage column 2, 3 looks (54), design 1
        ' (41 = 0) with the upper alternative (64 = 1), spending function 1 (85), alpha (70) and
        ' beta (71), mean 1 against 0 (69, 74), sigma 1 (114), N 90 (116), equal spacing (6 = 0),
        ' PrratioK (10 = 0), the short report (315 = 1: the full one's final-look confidence row
        ' reads DeltaCI, which nothing fills); the text slots empty.
        Dim panel As ZENDEZO.PanelFrm = ProcedureRun.NewDesignPanel()
        panel.PanelObjects(54).V(0) = 3
        panel.PanelObjects(64).V(0) = 1
        panel.PanelObjects(85).V(0) = 1
        panel.PanelObjects(70).V(0) = "0.025"
        panel.PanelObjects(71).V(0) = "0.1"
        panel.PanelObjects(69).V(0) = "1"
        panel.PanelObjects(74).V(0) = "0"
        panel.PanelObjects(114).V(0) = "1"
        panel.PanelObjects(116).V(0) = "90"
        panel.PanelObjects(142).V(0) = "95"
        panel.PanelObjects(315).V(0) = 1

        Dim procId As Integer = 524
        Dim newProc As New ZENDEZO.GSOneMeanTSM
        newProc.BuildGroupSequentialDesign(procId, panel.PanelObjects, panel)
        GlobalSettings.IsProbabilityCalculated = False

        ' Cells stand side by side (blank separators). The look's row: look, n, mean, SD, then SE; the
        ' t statistic; then the information table: look, planned and actual fraction, planned and
        ' actual information, N, sigma, df.
        Dim report As String = GlobalSettings.LastOutputForm.TextControl1.Text
        Assert.Contains("13611.01418510567422", report)
        Assert.Contains("0.169030850945703", report)
        Assert.Contains("5.91607978309962", report)
        Assert.Contains("10.3333333333333330.4303636135", report)
        Assert.Contains("20.6666666666666670.7606363162", report)
    End Sub

    ''' <summary>
    ''' A t design whose first look holds data (ProcedureRun.FirstLookDesignPanel) and the margin
    ''' 0.5 (329). Runs procId's entry as PanelFrm dispatches it and gives the report text.
    ''' </summary>
    Private Shared Function RunFirstLook(ByVal procId As Integer, ByVal values() As Double, ByVal groups() As Double, ByVal planned1 As String, ByVal planned2 As String, ByVal n As String) As String
        Dim panel As ZENDEZO.PanelFrm = ProcedureRun.FirstLookDesignPanel(values, groups, planned1, planned2, n)
        panel.PanelObjects(329).V(0) = "0.5"

        Select Case procId
            Case 501
                Dim newProc As New ZENDEZO.GSTwoMeansT
                newProc.BuildGroupSequentialDesign(procId, panel.PanelObjects, panel)
            Case 506
                Dim newProc As New ZENDEZO.GSTwoMeansTNI
                newProc.ConfigureGroupSequentialDesign(procId, panel.PanelObjects, panel)
            Case 507
                Dim newProc As New ZENDEZO.GSTwoMeansTSM
                newProc.BuildGroupSequentialDesign(procId, panel.PanelObjects, panel)
            Case 518
                Dim newProc As New ZENDEZO.GSOneMeanT
                newProc.LoadGroupSequentialDesign(procId, panel.PanelObjects, panel)
            Case 523
                Dim newProc As New ZENDEZO.GSOneMeanTNI
                newProc.Report(procId, panel.PanelObjects, panel)
        End Select
        GlobalSettings.IsProbabilityCalculated = False
        Return GlobalSettings.LastOutputForm.TextControl1.Text
    End Function

    ''' <summary>
    ''' The two-means t designs (501 GSTwoMeansT, 506 GSTwoMeansTNI for non-inferiority, 507
    ''' GSTwoMeansTSM for superiority by the margin) at a first look holding group 1 (1, 3, 2, 4)
    ''' and group 2 (0, 2, 1, 3).
    ''' </summary>
    <Theory>
    <InlineData(501, "11.09544511501033")>
    <InlineData(506, "11.6431676725155")>
    <InlineData(507, "10.547722557505166")>
    Public Sub TwoMeansFirstLookReportsTOfTheObservedDifference(ByVal procId As Integer, ByVal t As String)
        ' Means 2.5 and 1.5, each standard deviation Sqrt(5 / 3) = 1.2909944, so the pooled one is
        ' the same and the error of the difference 1.2909944 * Sqrt(1/4 + 1/4) = 0.9128709 on 6 df.
        ' t = 1 / 0.9128709 = 1.0954451; against the margin 0.5, (1 + 0.5) / 0.9128709 = 1.6431677
        ' for non-inferiority and (1 - 0.5) / 0.9128709 = 0.5477226 for superiority. Cells: look,
        ' n1, n2, means, deviations, error; look, t, (none), fraction 2 / 25 = 0.08; the
        ' information row ends with N1, N2, sigmas and df.
        Dim report As String = RunFirstLook(procId, {1, 3, 2, 4, 0, 2, 1, 3}, {1, 1, 1, 1, 2, 2, 2, 2}, "1", "0", "50")
        Assert.Contains("1442.51.51.290994448735811.2909944487358110.912870929175277]", report)
        Assert.Contains(t & "00.08]", report)
        Assert.Contains("10.50.0812.5244116]", report)
    End Sub

    ''' <summary>
    ''' The one-mean t designs (518 GSOneMeanT, 523 GSOneMeanTNI) at a first look holding 1, 3,
    ''' 2, 4, against the null mean 2.
    ''' </summary>
    <Theory>
    <InlineData(518)>
    <InlineData(523)>
    Public Sub OneMeanFirstLookReportsItsMeanErrorAndDegreesOfFreedom(ByVal procId As Integer)
        ' Mean 2.5, standard deviation 1.2909944, difference 0.5 and error 1.2909944 / 2 =
        ' 0.6454972 on 3 df. The information row: look, planned and actual fraction (4 / 100),
        ' planned and actual information, N, sigma, df.
        Dim report As String = RunFirstLook(procId, {1, 3, 2, 4}, Nothing, "3", "2", "100")
        Assert.Contains("142.51.290994448735810.50.645497224367903]", report)
        Assert.Contains("10.50.04504413]", report)
    End Sub

End Class
