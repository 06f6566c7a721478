''' <summary>
''' The Kaplan-Meier procedure (procedure 150, ClusterReportWriter): times and censor codes typed
''' into the data window, the procedure window's panel pointing at them, and the report window
''' listing the product-limit survival and its standard error at each failure time; and the same
''' estimate for values below a detection limit (non-detects, procedure 262). The life table
''' (procedure 151, KaplanMeierReport) on the same panel, the censored regression (procedure 103,
''' CensorSummaryReport) and the event times worked out from dates (procedure 184,
''' PanelIntervalProcessor).
''' </summary>
Public Class KaplanMeierTests

    <Fact>
    Public Sub KaplanMeierListsProductLimitSurvivalAtEachFailureTime()
        ' Times 1 to 5, time 3 censored. At each failure time S = S(before) * (n - d) / n, and the
        ' Greenwood standard error is S * Sqrt(Sum d / (n (n - d))):
        ' time 1, 5 at risk: S = 4/5 = 0.8, sum 1/20 = 0.05, SE = 0.8 * 0.2236068 = 0.1788854;
        ' time 2, 4 at risk: S = 0.8 * 3/4 = 0.6, sum 0.05 + 1/12 = 0.1333333, SE = 0.6 * 0.3651484 = 0.2190890;
        ' time 3 is censored: 3 at risk, no survival value, 2 failures so far;
        ' time 4, 2 at risk: S = 0.6 * 1/2 = 0.3, sum 0.1333333 + 1/2 = 0.6333333, SE = 0.3 * 0.7958224 = 0.2387467;
        ' time 5, 1 at risk: S = 0 and no standard error, 4 failures.
        Dim grid As ZENDEZO.GrdFrm = ProcedureRun.StartWithEmptySheet()
        Dim censor() As Integer = {1, 1, 0, 1, 1}
        For row As Integer = 0 To 4
            grid.Sheet.SetValue(row, 0, CDbl(row + 1))
            grid.Sheet.SetValue(row, 1, CDbl(censor(row)))
        Next
        ProcedureRun.OpenReportWindows()

        ' The slots procedure 150's panel (ControlLayoutBuilder2, screen 150) fills and its entry
        ' reads: time column 1, censor column 2 with failure code 1 and censor code 0, no entry
        ' time, group or frequency column, 95% limits, and the survival table's check box (slot 60).
        Dim panel As ZENDEZO.PanelFrm = ProcedureRun.NewPanel(221)
        panel.PanelObjects(1).V(0) = "1"
        panel.PanelObjects(2).V(0) = ""
        panel.PanelObjects(3).V(0) = "2"
        panel.PanelObjects(4).V(0) = "1"
        panel.PanelObjects(5).V(0) = "0"
        panel.PanelObjects(7).V(0) = ""
        panel.PanelObjects(8).V(0) = ""
        panel.PanelObjects(84).V(0) = "0.05"
        panel.PanelObjects(60).V(0) = 1

        ' The table is listed only for a group with no more rows than the options window's row
        ' limit (OptionsFrm); the start reads that limit with a default kept in the blank string
        ' store, which leaves it 0, so the limit is set here as a user sets it in that window.
        Dim rowLimit As Integer = GlobalSettings.DefaultRowHeight
        GlobalSettings.DefaultRowHeight = 100
        Try
            Dim procId As Integer = 150
            Dim newProc As New ClusterReportWriter
            newProc.LoadAnalysis(procId, panel.PanelObjects, panel)
        Finally
            GlobalSettings.DefaultRowHeight = rowLimit
        End Try
        GlobalSettings.IsProbabilityCalculated = False

        ' The cells of a row stand side by side, as their separators are blank too: time, survival,
        ' standard error, lower and upper limits (the standard error and limits are blank where
        ' survival is 0), then at risk, failures and cumulative failures.
        Dim report As String = GlobalSettings.LastOutputForm.TextControl1.Text
        Assert.Contains("10.80.1788854", report)
        Assert.Contains("20.60.2190890", report)
        Assert.Contains("3312", report)
        Assert.Contains("40.30.2387467", report)
        Assert.Contains("50114", report)
    End Sub

    <Fact>
    Public Sub HazardTableLeavesBlankTheGroupWithNoFailureRowAtTheTime()
        ' Group 1 (column 3, slot 7) fails at 1 to 5, group 2 at 1 and 2; the cumulative hazard
        ' at time 4 (slot 11) is listed for each group (check box 61). Time 4 is past group 2's
        ' last observation, so its estimate, standard error and limits are blank.
        ProcedureRun.TypeColumns({1, 2, 3, 4, 5, 1, 2}, {1, 1, 1, 1, 1, 1, 1}, {1, 1, 1, 1, 1, 2, 2})
        Dim panel As ZENDEZO.PanelFrm = ProcedureRun.NewPanel(221)
        panel.PanelObjects(1).V(0) = "1"
        panel.PanelObjects(2).V(0) = ""
        panel.PanelObjects(3).V(0) = "2"
        panel.PanelObjects(4).V(0) = "1"
        panel.PanelObjects(5).V(0) = "0"
        panel.PanelObjects(7).V(0) = "3"
        panel.PanelObjects(8).V(0) = ""
        panel.PanelObjects(84).V(0) = "0.05"
        panel.PanelObjects(11).V(0) = "4"
        panel.PanelObjects(61).V(0) = 1
        Dim report As String = ProcedureRun.ListedReport(Sub()
                                                             Dim procId As Integer = 150
                                                             Dim newProc As New ClusterReportWriter
                                                             newProc.LoadAnalysis(procId, panel.PanelObjects, panel)
                                                         End Sub)
        ' Side by side: group, time, cumulative hazard 1/5 + 1/4 + 1/3 + 1/2 = 1.2833333 for group 1;
        ' group 2's row does not repeat group 1's estimate.
        Assert.Contains("141.2833333", report)
        Assert.DoesNotContain("241.2833333", report)
    End Sub

    <Fact>
    Public Sub NonDetectsEstimateTheDistributionOnFlippedTimes()
        ' The same times and codes read as non-detects (procedure 262, PanelReportBuilder): the
        ' times are flipped below a constant, so the largest value is the first failure. Flipped,
        ' 5, 4, 2 and 1 fail and 3 is censored, and the product-limit steps are those above in
        ' reverse: at 5 (5 at risk) 0.8 with Greenwood SE 0.1788854; at 4 (4 at risk) 0.6, SE
        ' 0.2190890; at 2 (2 at risk) 0.3, SE 0.2387467.
        ProcedureRun.TypeColumns({1, 2, 3, 4, 5}, {1, 1, 0, 1, 1})
        ' The slots its panel (FormLayouts3, page 262) shares with layout 150: time column 1,
        ' censor column 2 with failure code 1 and censor code 0, no group or frequency column,
        ' the default reporting times (11), 95% limits and the survival table (60).
        Dim panel As ZENDEZO.PanelFrm = ProcedureRun.NewPanel(221)
        For Each textSlot As Integer In {2, 7, 8, 11}
            panel.PanelObjects(textSlot).V(0) = ""
        Next
        panel.PanelObjects(1).V(0) = "1"
        panel.PanelObjects(3).V(0) = "2"
        panel.PanelObjects(4).V(0) = "1"
        panel.PanelObjects(5).V(0) = "0"
        panel.PanelObjects(84).V(0) = "0.05"
        panel.PanelObjects(60).V(0) = 1

        ' Listed up to the options window's row limit, set as a user sets it (see above).
        Dim report As String = ProcedureRun.ListedReport(Sub()
                                                             Dim procId As Integer = 262
                                                             Dim newProc As New PanelReportBuilder
                                                             newProc.LoadPanelData(procId, panel.PanelObjects, panel)
                                                         End Sub)

        ' Time, estimate and standard error side by side.
        Assert.Contains("50.80.1788854381", report)
        Assert.Contains("40.60.2190890230", report)
        Assert.Contains("20.30.2387467277", report)
    End Sub

    <Fact>
    Public Sub LifeTableCountsEnteringFailedAndCensoredInEachInterval()
        ' Times 1 to 5, time 3 censored, and one interval bound, 2: the interval from 2 on holds
        ' the 4 subjects still there at 2, of whom 3 fail (2, 4, 5) and 1 is censored (3); time 1
        ' lies before the first bound.
        ProcedureRun.TypeColumns({1, 2, 3, 4, 5}, {1, 1, 0, 1, 1})
        ' The slots of panel 150 that the life table reads: time column 1, censor column 2 with
        ' failure code 1 and censor code 0, no entry time, group or frequency, 95% limits, and the
        ' interval bounds (slot 11; a list of more than one is split at a separator kept in the
        ' blank string store).
        Dim panel As ZENDEZO.PanelFrm = ProcedureRun.NewPanel(221)
        panel.PanelObjects(1).V(0) = "1"
        panel.PanelObjects(2).V(0) = ""
        panel.PanelObjects(3).V(0) = "2"
        panel.PanelObjects(4).V(0) = "1"
        panel.PanelObjects(5).V(0) = "0"
        panel.PanelObjects(7).V(0) = ""
        panel.PanelObjects(8).V(0) = ""
        panel.PanelObjects(84).V(0) = "0.05"
        panel.PanelObjects(11).V(0) = "2"

        Dim procId As Integer = 151
        Dim newProc As New KaplanMeierReport
        newProc.LoadPanelData(procId, panel.PanelObjects, panel)
        GlobalSettings.IsProbabilityCalculated = False

        ' Side by side: the interval's start (its end is blank, as it is the last), entering,
        ' failed, censored.
        Dim report As String = GlobalSettings.LastOutputForm.TextControl1.Text
        Assert.Contains("2431", report)
    End Sub

    <Fact>
    Public Sub CensoredRegressionFitsTheExponentialModelByMaximumLikelihood()
        ' Log time = b0 + b1 x + W, W extreme-value with scale 1 (the exponential model), times 1
        ' to 5 at x = 3, 1, 2, 5, 4 with time 3 right-censored. The log likelihood sums
        ' z - exp(z) over failures and -exp(z) over the censored time, z = ln t - b0 - b1 x.
        ' Maximised (Nelder-Mead, worked apart from the program) at b0 = 1.074153 and
        ' b1 = 0.0744563, where it is -5.575663; at the least-squares start (0.388362, 0.189712)
        ' it is -5.866968.
        ProcedureRun.TypeColumns({1, 2, 3, 4, 5}, {1, 1, 2, 1, 1}, {3, 1, 2, 5, 4})
        ' The coefficients with their limits, and the log likelihood.
        Dim report As String = RunCensoredRegression("")
        Assert.Contains("1.074153", report)
        Assert.Contains("0.07445632", report)
        Assert.Contains("-5.575663", report)
    End Sub

    <Fact>
    Public Sub CensoredRegressionLeavesOutAnIntervalRowWithNoIntervalColumn()
        ' The data of the test above and a sixth row, time 6 at x = 6, with the interval status
        ' (code 3) while no interval column is given: that row is left out, so the fit is the
        ' one above.
        ProcedureRun.TypeColumns({1, 2, 3, 4, 5, 6}, {1, 1, 2, 1, 1, 3}, {3, 1, 2, 5, 4, 6})
        Dim report As String = RunCensoredRegression("3")
        Assert.Contains("1.074153", report)
        Assert.Contains("0.07445632", report)
        Assert.Contains("-5.575663", report)
    End Sub

    <Fact>
    Public Sub EventTimesAreTheDaysFromStartToEnd()
        ' Start days 1 to 5 and end days 3, 5, 4, 9, 6: the times are 2, 3, 1, 5 and 1 days.
        ProcedureRun.TypeColumns({1, 2, 3, 4, 5}, {3, 5, 4, 9, 6})
        ' The slots procedure 184's entry reads: start column 1, end column 2, no event column,
        ' days, the time stored (16), in the column given by number (18) as column 5 (21).
        Dim panel As ZENDEZO.PanelFrm = ProcedureRun.NewPanel(24)
        panel.PanelObjects(1).V(0) = "1"
        panel.PanelObjects(2).V(0) = "2"
        panel.PanelObjects(3).V(0) = ""
        panel.PanelObjects(16).V(0) = 1
        panel.PanelObjects(18).V(0) = 1
        panel.PanelObjects(21).V(0) = "5"
        ' Emptied as the procedure window's Run empties it before each run.
        GlobalSettings.CurrentProcDataStorage.ResetProcDataStorage()

        Dim procId As Integer = 184
        Dim newProc As New PanelIntervalProcessor
        Dim stored As Object(,)
        Try
            newProc.LoadPanelData(procId, panel.PanelObjects, panel)
            ' What Run writes into the data window afterwards: row r of the first stored item.
            stored = GlobalSettings.CurrentProcDataStorage.StorageData
        Finally
            ' Emptied again, as Run's cleanup empties it, so a later procedure stores afresh.
            GlobalSettings.CurrentProcDataStorage.ResetProcDataStorage()
        End Try
        Dim times() As Double = {2, 3, 1, 5, 1}
        For row As Integer = 1 To 5
            Assert.Equal(times(row - 1), CDbl(stored(row, 1)))
        Next
    End Sub

    ''' <summary>
    ''' Runs the censored regression (procedure 103) on the columns typed in, as PanelFrm's dispatch
    ''' calls it, and gives the report text. intervalCode is the status code of an interval row
    ''' (slot 159), or empty for none.
    ''' </summary>
    Private Shared Function RunCensoredRegression(ByVal intervalCode As String) As String
        ' The slots procedure 103's entry reads: time column 1, status column 2 (failure code 1,
        ' right-censored 2), x column 3, no stress, frequency or interval column, the first
        ' distribution (exponential on log time), step 1 at most 100 times to a relative change of
        ' 0.000001, 95% limits and the report sections (59 to 62 and 66; the plots, 63 to 65 and
        ' 70, stop at a number format kept in the blank string store).
        Dim panel As ZENDEZO.PanelFrm = ProcedureRun.NewPanel(340)
        panel.PanelObjects(1).V(0) = "1"
        panel.PanelObjects(3).V(0) = "2"
        panel.PanelObjects(4).V(0) = "3"
        For Each slot As Integer In {5, 10, 15, 155, 158}
            panel.PanelObjects(slot).V(0) = ""
        Next
        panel.PanelObjects(156).V(0) = "1"
        panel.PanelObjects(157).V(0) = "2"
        panel.PanelObjects(159).V(0) = intervalCode
        panel.PanelObjects(152).V(0) = "1"
        panel.PanelObjects(8).V(0) = "0.05"
        panel.PanelObjects(12).V(0) = "100"
        panel.PanelObjects(13).V(0) = "0.000001"
        For Each section As Integer In {59, 60, 61, 62, 66}
            panel.PanelObjects(section).V(0) = 1
        Next

        Dim procId As Integer = 103
        Dim newProc As New CensorSummaryReport
        newProc.LoadSettings(procId, panel.PanelObjects, panel)
        GlobalSettings.IsProbabilityCalculated = False
        Return GlobalSettings.LastOutputForm.TextControl1.Text
    End Function

End Class
