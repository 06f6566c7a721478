''' <summary>
''' The attribute control charts of the procedure window as PanelFrm dispatches them: the p chart
''' (352, XbarChartBuilder2), the np chart (353, XbarChartBuilder3) and the u chart (355,
''' ControlChartBuilder4), each reading a sample-size column and a count column typed into the data
''' window.
''' </summary>
Public Class AttributeChartTests

    <Theory>
    <InlineData(352, "100.38953079134")>
    <InlineData(353, "10.120], 20.220], 30.1520], 40.0520], 50.2520]")>
    <InlineData(355, "10.120], 20.220], 30.1520], 40.0520], 50.2520]")>
    Public Sub AttributeChartsReportTheirLimitsOrSubgroups(ByVal procId As Integer, ByVal expected As String)
        ' Counts 2, 4, 3, 1, 5 in samples of 20: proportions (and defects per unit) 0.1, 0.2,
        ' 0.15, 0.05 and 0.25. The p chart's centre is 15 / 100 = 0.15 and its sigma
        ' Sqrt(0.15 * 0.85 / 20) = 0.07984360, so its 3-sigma limits are 0.15 - 0.23953080 (below 0,
        ' so 0) and 0.38953080, written under segment 1. The np and u charts list each subgroup's
        ' row, proportion and sample size. The cells of a row stand side by side, as their
        ' separators are blank.
        Assert.Contains(expected, RunAttributeChart(procId, {2, 4, 3, 1, 5}, {20, 20, 20, 20, 20}))
    End Sub

    <Theory>
    <InlineData(353)>
    <InlineData(355)>
    Public Sub AttributeChartsLeaveOutASubgroupOfSizeZero(ByVal procId As Integer)
        ' The same five subgroups and a sixth row with count 0 in a sample of 0: that row has no
        ' proportion (0 / 0), so only rows 1 to 5 are listed, as before.
        Dim report As String = RunAttributeChart(procId, {2, 4, 3, 1, 5, 0}, {20, 20, 20, 20, 20, 0})
        Assert.Contains("50.2520]", report)
        Assert.DoesNotContain("6NaN", report)
    End Sub

    ''' <summary>
    ''' Types the counts into column 1 and the sample sizes into column 2, runs procId's entry as
    ''' PanelFrm's dispatch calls it and gives the report text.
    ''' </summary>
    Private Shared Function RunAttributeChart(ByVal procId As Integer, ByVal counts() As Double, ByVal sizes() As Double) As String
        ProcedureRun.TypeColumns(counts, sizes)
        Values.NumberFormat = Globalization.CultureInfo.CurrentCulture.NumberFormat

        ' The slots their panels (FormLayouts2, cases 352 to 355) fill and the entries read:
        ' sample sizes in column 2 (slot 1), counts in column 1 (slot 2), no label columns (3, 228),
        ' all rows in both passes (5, 9), no stages (239, 240), 3-sigma limits and no secondary ones
        ' (13, 14), no specification limits (31, 32), a computed centre (33 to 35), no subtitles
        ' (36, 37), no chart (62) and no data storage (253).
        Dim panel As ZENDEZO.PanelFrm = ProcedureRun.NewPanel(266)
        For Each textSlot As Integer In {3, 31, 32, 34, 35, 36, 37, 72, 217, 219, 221, 223, 227, 228}
            panel.PanelObjects(textSlot).V(0) = ""
        Next
        panel.PanelObjects(1).V(0) = "2"
        panel.PanelObjects(2).V(0) = "1"
        panel.PanelObjects(13).V(0) = "3"
        panel.PanelObjects(14).V(0) = "0"

        Select Case procId
            Case 352
                Dim newProc As New XbarChartBuilder2
                newProc.BuildXbarChart(procId, panel.PanelObjects, panel)
            Case 353
                Dim newProc As New XbarChartBuilder3
                newProc.BuildXbarChart(procId, panel.PanelObjects, panel)
            Case 355
                Dim newProc As New ControlChartBuilder4
                newProc.LoadXbarChart(procId, panel.PanelObjects, panel)
        End Select
        GlobalSettings.IsProbabilityCalculated = False
        Return GlobalSettings.LastOutputForm.TextControl1.Text
    End Function

End Class
