''' <summary>
''' The individuals control chart (procedure 187, XbarChartBuilder, as PanelFrm dispatches it): one
''' measurement column typed into the data window, the procedure window's panel asking for
''' 2-sigma limits, the group statistics and the run report, and the report window showing the
''' centre line and control limits and the rows the run rules flag (ControlChartRules).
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

End Class
