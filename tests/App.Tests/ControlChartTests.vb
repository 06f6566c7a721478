''' <summary>
''' The individuals control chart (procedure 187, XbarChartBuilder, as PanelFrm dispatches it): one
''' measurement column typed into the data window, the procedure window's panel asking for
''' 2-sigma limits, the group statistics and the run report, and the report window showing the
''' centre line and control limits and the rows the run rules flag (ControlChartRules). The
''' subgroup charts of procedures 321 to 329 read the same column in subgroups of three and write
''' their X-bar, range, standard deviation and individuals limits.
''' </summary>
Public Class ControlChartTests

    <Fact>
    Public Sub IndividualsChartReportsLimitsAndFlagsThePointBeyondThem()
        ' Rows 1 to 8 hold 4 and row 9 holds 13: mean (32 + 13) / 9 = 5, sum of squares
        ' 8 * 1 + 8^2 = 72, standard deviation Sqrt(72 / 8) = 3. With 2 sigmas the limits are
        ' 5 - 6 = -1 and 5 + 6 = 11, so row 9 (13) lies beyond the upper limit (rule 1) and the
        ' rows holding 4 lie inside.
        Dim report As String = RunIndividualsChart({4, 4, 4, 4, 4, 4, 4, 4, 13}, 1)
        ' The cells of a row stand side by side, as their separators are blank: rows 1 to 9, mean,
        ' standard deviation, CV 100 * 3 / 5 = 60 and count; rows 1 to 9, centre, lower and upper
        ' limits (the secondary ones 0); then the flagged rows with their values: row 9 alone, as
        ' only rule 1 was chosen.
        Assert.Contains("1953609", report)
        Assert.Contains("195-11100", report)
        Assert.Contains("], 913]", report)
        Assert.DoesNotContain("], 84]", report)
    End Sub

    <Fact>
    Public Sub RunRulesFlagEightPointsOnOneSideOfTheCentre()
        ' The same column with rules 1 to 5 chosen: rows 1 to 8 all lie below the centre 5, so at
        ' row 8 rule 4 (eight on one side) fires; at row 7 only seven do, and none lies beyond
        ' one sigma (5 - 3 = 2), so nothing else fires before row 9, which rule 1 flags as before.
        Dim report As String = RunIndividualsChart({4, 4, 4, 4, 4, 4, 4, 4, 13}, 1, 2, 3, 4, 5)
        Assert.Contains("], 84]", report)
        Assert.DoesNotContain("], 74]", report)
        Assert.Contains("], 913]", report)
    End Sub

    ''' <summary>
    ''' Types the values into column 1 of the data window and runs procedure 187 on it with
    ''' 2-sigma limits, the group statistics, the run report and the chart (whose settings stop at
    ''' number formats built from the blank string store, so only the report is read); rules names
    ''' the run tests chosen (panel slots 26, 27, 28, 31, 32 for rules 1 to 5). Gives the report
    ''' window's text.
    ''' </summary>
    Private Shared Function RunIndividualsChart(ByVal column() As Double, ParamArray rules() As Integer) As String
        ' What the start sets: the data window's sheets, the message table's size, the precision
        ' exponent of the options window, the report font and the number format.
        Values.NumberFormat = Globalization.CultureInfo.CurrentCulture.NumberFormat
        Dim grid As ZENDEZO.GrdFrm = ProcedureRun.StartWithEmptySheet()
        For row As Integer = 0 To column.Length - 1
            grid.Sheet.SetValue(row, 0, column(row))
        Next
        ProcedureRun.OpenReportWindows()

        ' The slots the entry reads: measurement column 1 (1) without a label column (2), all rows
        ' (4 and 8 = 0), 2-sigma primary limits and no secondary or 1-sigma ones (12, 13, 15), no
        ' specification limits or target (33 to 35), computed mean and sigma (36, 39 = 0), the
        ' group statistics (46), the run report (48) and the chart (49) with no saved settings (64)
        ' and no editor (65 = 0).
        Dim panel As ZENDEZO.PanelFrm = ProcedureRun.NewPanel(330)
        For Each textSlot As Integer In {2, 33, 34, 35, 42, 43, 166}
            panel.PanelObjects(textSlot).V(0) = ""
        Next
        panel.PanelObjects(1).V(0) = "1"
        panel.PanelObjects(12).V(0) = "2"
        panel.PanelObjects(13).V(0) = "0"
        panel.PanelObjects(15).V(0) = "0"
        For Each rule As Integer In rules
            panel.PanelObjects({0, 26, 27, 28, 31, 32}(rule)).V(0) = 1
        Next
        panel.PanelObjects(46).V(0) = 1
        panel.PanelObjects(48).V(0) = 1
        panel.PanelObjects(49).V(0) = 1
        panel.PanelObjects(64).V(0) = ""

        Dim procId As Integer = 187
        Dim newProc As New XbarChartBuilder
        newProc.LoadChartData(procId, panel.PanelObjects, panel)
        GlobalSettings.IsProbabilityCalculated = False
        Return GlobalSettings.LastOutputForm.TextControl1.Text
    End Function

    <Theory>
    <InlineData(321, "3.4538687.546132", "05.147076")>
    <InlineData(322, "3.545597.45441", "02.56817")>
    <InlineData(323, "3.4538679178158", "7.5461320821841", "05.1470761961015")>
    <InlineData(324, "3.4538679178158", "7.5461320821841", "05.1470761961015")>
    <InlineData(325, "3.5455899523883", "7.4544100476116", "02.5681696026311")>
    <InlineData(326, "3.4538679178158", "7.5461320821841", "05.1470761961015")>
    <InlineData(327, "3.4538679178158", "7.5461320821841", "05.1470761961015")>
    <InlineData(328, "21.181335")>
    <InlineData(329, "2.1150870406189", "8.8849129593810", "04.1600580270793")>
    Public Sub SubgroupChartsReportTheirControlLimits(ByVal procId As Integer, ParamArray expected() As String)
        ' 4 5 6 | 5 6 7 | 3 5 7 | 6 6 6 in subgroups of 3: means 5 6 5 6 (grand mean 5.5), ranges
        ' 2 2 4 0 (mean 2), standard deviations 1 1 2 0 (mean 1).
        ' X-bar and R (d2 = 1.693, d3 = 0.888 for n 3): sigma = 2 / 1.693 = 1.1813349, limits
        ' 5.5 -/+ 3 * 1.1813349 / Sqrt(3) = 3.4538679 and 7.5461321, upper range limit 2 + 3 *
        ' 0.888 * 1.1813349 = 5.1470762 (the lower one below 0 is 0).
        ' X-bar and S (c4 = Sqrt(2 / 2) Gamma(3 / 2) / Gamma(1) = 0.8862269): sigma = 1 /
        ' 0.8862269 = 1.1283792, limits 5.5 -/+ 1.9544100 = 3.5455900 and 7.4544100, upper
        ' standard deviation limit 1 + 3 * 1.1283792 * Sqrt(1 - c4^2) = 2.5681696.
        ' Individuals (329, each of the 12 values its own subgroup): moving ranges sum to 14,
        ' mean 14 / 11 = 1.2727273, sigma = 1.2727273 / 1.128 = 1.1283043, limits 5.5 -/+
        ' 3.3849130 = 2.1150870 and 8.8849130, upper moving range limit 1.2727273 + 3 * 0.853 *
        ' 1.1283043 = 4.1600580.
        ' 321 and 322 round to six decimals; 328 writes the mean range beside sigma.
        Dim report As String = RunSubgroupChart(procId, {4, 5, 6, 5, 6, 7, 3, 5, 7, 6, 6, 6})
        For Each figure As String In expected
            Assert.Contains(figure, report)
        Next
    End Sub

    <Fact>
    Public Sub IndividualsSigmaFromTheStandardDeviationIsCorrectedByC4()
        ' Procedure 328 with subgroups of 1 and sigma from the standard deviation (15 = 1): the 12
        ' values have s = Sqrt(15 / 11) = 1.1677484 and c4(12) = 0.9775594, so sigma is
        ' 1.1677484 / 0.9775594 = 1.1945550, not s itself.
        Dim report As String = RunSubgroupChart(328, {4, 5, 6, 5, 6, 7, 3, 5, 7, 6, 6, 6}, 1, "1")
        Assert.Contains("1.1677481.194555", report)
    End Sub

    ''' <summary>
    ''' Types the values into column 1 and runs the subgroup chart procedure procId as PanelFrm's
    ''' dispatch calls it, with the slots these panels share (LocalizedStrings, cases 321 to 329):
    ''' the response column (208) in fixed subgroups (207 = 0, 225 = 1) of 3 (211), all rows,
    ''' 3-sigma primary and no secondary limits (12, 13, 15), no specification limits or target
    ''' (33 to 35), computed mean and sigma (36, 39), the group statistics (46) and the run report
    ''' (48), no chart (49). Gives the report window's text. subgroupSize replaces the 3, and
    ''' sigmaKind, when given, fills slot 15 (ControlChartBuilder2's choice of sigma estimate).
    ''' </summary>
    Private Shared Function RunSubgroupChart(ByVal procId As Integer, ByVal column() As Double, Optional ByVal subgroupSize As Integer = 3, Optional ByVal sigmaKind As String = Nothing) As String
        Values.NumberFormat = Globalization.CultureInfo.CurrentCulture.NumberFormat
        ProcedureRun.TypeColumns(column)
        Dim panel As ZENDEZO.PanelFrm = ProcedureRun.NewPanel(330)
        For Each textSlot As Integer In {2, 33, 34, 35, 37, 38, 41, 42, 43, 56, 57, 64, 166, 209, 217, 219, 227, 228, 234}
            panel.PanelObjects(textSlot).V(0) = ""
        Next
        panel.PanelObjects(208).V(0) = "1"
        panel.PanelObjects(225).V(0) = 1
        panel.PanelObjects(211).V(0) = subgroupSize
        If sigmaKind IsNot Nothing Then panel.PanelObjects(15).V(0) = sigmaKind
        panel.PanelObjects(12).V(0) = "3"
        panel.PanelObjects(13).V(0) = "0"
        panel.PanelObjects(46).V(0) = 1
        panel.PanelObjects(48).V(0) = 1

        Select Case procId
            Case 321
                Dim newProc As New ChartNotesWriter
                newProc.LoadChartSettings(procId, panel.PanelObjects, panel)
            Case 322
                Dim newProc As New ControlChartBuilder
                newProc.LoadXbarSettings(procId, panel.PanelObjects, panel)
            Case 323
                Dim newProc As New ChartCalculator2
                newProc.BuildXbarChart(procId, panel.PanelObjects, panel)
            Case 324
                Dim newProc As New ChartBuilder2
                newProc.LoadXbarSettings(procId, panel.PanelObjects, panel)
            Case 325
                Dim newProc As New ChartLayoutState
                newProc.BuildChart(procId, panel.PanelObjects, panel)
            Case 326
                Dim newProc As New ControlChartBuilder3
                newProc.LoadChartSettings(procId, panel.PanelObjects, panel)
            Case 327
                Dim newProc As New ProjectData2
                newProc.LoadXbarSettings(procId, panel.PanelObjects, panel)
            Case 328
                Dim newProc As New ControlChartBuilder2
                newProc.LoadXbarChart(procId, panel.PanelObjects, panel)
            Case 329
                Dim newProc As New ChartParameters
                newProc.LoadChartSettings(procId, panel.PanelObjects, panel)
        End Select
        GlobalSettings.IsProbabilityCalculated = False
        Return GlobalSettings.LastOutputForm.TextControl1.Text
    End Function

End Class
