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

End Class
