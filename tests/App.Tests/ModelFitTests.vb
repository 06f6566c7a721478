''' <summary>
''' The descriptive statistics (procedure 24, PanelLoader2): a column typed into the data window,
''' the procedure window's panel pointing at it, and the report window showing the column's count
''' of values (a blank cell left out), mean, median, standard deviation, interquartile range,
''' minimum and maximum, for the whole column and for each group of a break column; and the curve
''' fit of one model (procedure 394, FitReport) with its estimates and analysis of variance. The
''' same statistics on the cut-down panel of procedure 186 (ReportBuilder8), the count and percent
''' tables of an item (procedure 49, PanelTableReport), the data listing (procedure 93,
''' VariableFormatter) and the area under a response's curve over time (procedure 106,
''' PlotDataBuilder).
''' </summary>
Public Class ModelFitTests

    <Fact>
    Public Sub DescriptiveStatisticsReportCountMeanMedianSpreadAndRange()
        ' The column holds 2, 4, 4, 4, 5, 5, 7, 9: n = 8, mean 40 / 8 = 5. The squared deviations
        ' are 9 + 1 + 1 + 1 + 0 + 0 + 4 + 16 = 32, so the standard deviation is
        ' Sqrt(32 / 7) = 2.1381. Percentiles sit at p * (n + 1) in the sorted values: the median at
        ' 4.5, halfway between 4 and 5, so 4.5; the quartiles at 2.25 (between 4 and 4: 4) and 6.75
        ' (5 + 0.75 * (7 - 5) = 6.5), so the interquartile range is 2.5. Minimum 2, maximum 9.
        ' What the start sets, on a blank sheet, as a new data file opens: other tests type into
        ' the same window.
        Dim grid As ZENDEZO.GrdFrm = ProcedureRun.StartWithEmptySheet()
        ' Row 4 is left blank: a missing value, which the statistics skip.
        Dim values() As Double = {2, 4, 4, 4, 5, 5, 7, 9}
        For row As Integer = 0 To 7
            grid.Sheet.SetValue(If(row < 3, row, row + 1), 0, values(row))
        Next
        ProcedureRun.OpenReportWindows()

        ' The slots procedure 24's panel (ControlLayoutBuilder.BuildDialogPage, Case 24) fills and
        ' its entry reads: column 1, no transformation, no break variables, the descriptive
        ' statistics table alone, the first (general) entry of each number format list.
        Dim panel As ZENDEZO.PanelFrm = ProcedureRun.NewPanel(98)
        panel.PanelObjects(1).V(0) = "1"
        For slot As Integer = 4 To 8
            panel.PanelObjects(slot).V(0) = ""
        Next
        panel.PanelObjects(15).V(0) = 1
        panel.PanelObjects(16).V(0) = 1

        Dim procId As Integer = 24
        Dim newProc As New PanelLoader2
        newProc.LoadPanelData(procId, panel.PanelObjects, panel)
        GlobalSettings.IsProbabilityCalculated = False

        Dim report As String = GlobalSettings.LastOutputForm.TextControl1.Text
        ' The cells of the row stand side by side, as the variable's name and the separators are
        ' blank: 8, 5, 4.5, 2.1380899352994 (fifteen digits), 2.5, 2 and 9.
        Assert.Contains("854.52.13808993529942.529", report)
    End Sub

    <Fact>
    Public Sub BreakVariableSplitsTheDescriptiveStatisticsIntoOneRowAGroup()
        ' Column 1 holds 1, 4, 2, 6, 3, 8, 10 and the break column 2 puts them in group 1 (1, 2, 3)
        ' and group 2 (4, 6, 8, 10), rows mixed. Group 1: n 3, mean 2, median at 0.5 * 4 = 2: 2,
        ' standard deviation Sqrt(2 / 2) = 1, quartiles at 1 and 3: 1 and 3, so IQR 2, range 1 to 3.
        ' Group 2: n 4, mean 7, median at 2.5: 6 + 0.5 * 2 = 7, standard deviation
        ' Sqrt(20 / 3) = 2.58198889747161, quartiles at 1.25 (4.5) and 3.75 (9.5), so IQR 5, range
        ' 4 to 10.
        ' A blank sheet, as a new data file opens: other tests type into the same window.
        Dim grid As ZENDEZO.GrdFrm = ProcedureRun.StartWithEmptySheet()
        Dim values() As Double = {1, 4, 2, 6, 3, 8, 10}
        Dim groups() As Double = {1, 2, 1, 2, 1, 2, 2}
        For row As Integer = 0 To 6
            grid.Sheet.SetValue(row, 0, values(row))
            grid.Sheet.SetValue(row, 1, groups(row))
        Next
        ProcedureRun.OpenReportWindows()

        ' As above, with column 2 in the first break slot.
        Dim panel As ZENDEZO.PanelFrm = ProcedureRun.NewPanel(98)
        panel.PanelObjects(1).V(0) = "1"
        For slot As Integer = 4 To 8
            panel.PanelObjects(slot).V(0) = ""
        Next
        panel.PanelObjects(4).V(0) = "2"
        panel.PanelObjects(15).V(0) = 1
        panel.PanelObjects(16).V(0) = 1

        Dim procId As Integer = 24
        Dim newProc As New PanelLoader2
        newProc.LoadPanelData(procId, panel.PanelObjects, panel)
        GlobalSettings.IsProbabilityCalculated = False

        Dim report As String = GlobalSettings.LastOutputForm.TextControl1.Text
        ' Each row opens with its group's value, then its cells side by side as above.
        Assert.Contains("13221213", report)
        Assert.Contains("24772.581988897471615410", report)
    End Sub

    ''' <summary>
    ''' The curve fit of one model (procedure 394, FitReport, as PanelFrm dispatches it): y in
    ''' column 2 against x in column 1, the power-series class (45 = 1) with the x term alone
    ''' (20), y untransformed (2 = 5), and the estimates and analysis-of-variance sections.
    ''' </summary>
    <Fact>
    Public Sub CurveFitOfOneModelReportsLeastSquaresEstimatesAndAnova()
        ' x = 1..6, y = 2.1, 3.9, 6.2, 7.8, 10.1, 12: mean x 3.5, mean y 42.1 / 6 = 7.0166667,
        ' Sxx = 17.5, Sxy = 34.85, so the slope is 34.85 / 17.5 = 1.9914286 and the intercept
        ' 7.0166667 - 3.5 * 1.9914286 = 0.0466667. The residuals 0.061905, -0.129524, 0.179048,
        ' -0.212381, 0.096190, 0.004762 give SSE 0.1070476 on 4 df, MSE 0.0267619, and the slope's
        ' error Sqrt(0.0267619 / 17.5) = 0.0391056: t = 50.92432. The model's sum of squares is
        ' 1.9914286^2 * 17.5 = 69.4012857.
        ' Cells stand side by side: the estimate, its error, limits, t and probability; the
        ' analysis of variance rows: df, sum of squares, mean square.
        Dim report As String = RunLineFit({2.1, 3.9, 6.2, 7.8, 10.1, 12})
        Assert.Contains("0.0466666666666660.152294618399701", report)
        Assert.Contains("1.991428571428570.039105647938226", report)
        Assert.Contains("50.9243210743969", report)
        Assert.Contains("169.401285714285769.4012857142857]", report)
        Assert.Contains("40.1070476190476190.0267619047619047]", report)
    End Sub

    <Fact>
    Public Sub CurveFitModelTextWritesEachCoefficientWithItsSign()
        ' The data above with y negated: the slope is -1.99142857142857, so the model line under
        ' the estimates joins its size to the intercept (single precision) with a minus.
        Dim report As String = RunLineFit({-2.1, -3.9, -6.2, -7.8, -10.1, -12})
        Assert.Contains("(-0.04666667 - 1.991429", report)
    End Sub

    ''' <summary>
    ''' Types x = 1..6 and the given y and runs procedure 394 with the slots its entry reads: y (1)
    ''' and x (3), the search's lambda and its steps (46 to 48), Nash's phi (49), the iteration
    ''' limit (50), 95% limits (54), the percentiles (66), the empty prediction-interval (67) and
    ''' scale (71) texts, the estimates (53) and the analysis of variance (61); returns the report.
    ''' </summary>
    Private Shared Function RunLineFit(ByVal y() As Double) As String
        ProcedureRun.TypeColumns({1, 2, 3, 4, 5, 6}, y)
        Dim panel As ZENDEZO.PanelFrm = ProcedureRun.NewPanel(177)
        panel.PanelObjects(1).V(0) = "2"
        panel.PanelObjects(3).V(0) = "1"
        panel.PanelObjects(2).V(0) = 5
        panel.PanelObjects(45).V(0) = 1
        panel.PanelObjects(20).V(0) = 1
        panel.PanelObjects(46).V(0) = "0.01"
        panel.PanelObjects(47).V(0) = "10"
        panel.PanelObjects(48).V(0) = "0.1"
        panel.PanelObjects(49).V(0) = "0"
        panel.PanelObjects(50).V(0) = "100"
        panel.PanelObjects(54).V(0) = "95"
        panel.PanelObjects(66).V(0) = "50"
        panel.PanelObjects(67).V(0) = ""
        panel.PanelObjects(71).V(0) = ""
        panel.PanelObjects(53).V(0) = 1
        panel.PanelObjects(61).V(0) = 1

        Dim procId As Integer = 394
        Dim newProc As New FitReport
        newProc.BuildReport(procId, panel.PanelObjects, panel)
        GlobalSettings.IsProbabilityCalculated = False
        Return GlobalSettings.LastOutputForm.TextControl1.Text
    End Function

    <Fact>
    Public Sub DescriptivePanelOf186ReportsCountMeanAndStandardDeviation()
        ' 1 to 5: n 5, mean 3, median 3, standard deviation Sqrt(10 / 4) = 1.58113883.
        ProcedureRun.TypeColumns({1, 2, 3, 4, 5})
        ' The slots procedure 186's entry hands on: the variable (1), no group variable (2) and
        ' the descriptive statistics (15).
        Dim panel As ZENDEZO.PanelFrm = ProcedureRun.NewPanel(340)
        panel.PanelObjects(1).V(0) = "1"
        panel.PanelObjects(2).V(0) = ""
        panel.PanelObjects(15).V(0) = 1

        Dim procId As Integer = 186
        Dim newProc As New ReportBuilder8
        newProc.BuildReport(procId, panel.PanelObjects, panel)
        GlobalSettings.IsProbabilityCalculated = False

        Dim report As String = GlobalSettings.LastOutputForm.TextControl1.Text
        Assert.Contains("5331.58113883", report)
    End Sub

    <Fact>
    Public Sub ItemCountAndPercentTablesCountEachValue()
        ' The item holds 1, 2, 2, 3, 2: value 1 once, 2 three times and 3 once, 20%, 60% and 20%.
        ProcedureRun.TypeColumns({1, 2, 2, 3, 2})
        ' The slots procedure 49's entry reads: the item (1), no frequency variable (2), zero
        ' tolerance, and the reliability, count, percent and item sections (6 to 9); the
        ' correlation and covariance matrices (10, 11) measure their footnotes with a sample text
        ' kept in the blank string store, whose height is 0.
        Dim panel As ZENDEZO.PanelFrm = ProcedureRun.NewPanel(11)
        panel.PanelObjects(1).V(0) = "1"
        panel.PanelObjects(2).V(0) = ""
        panel.PanelObjects(3).V(0) = "0"
        For section As Integer = 6 To 9
            panel.PanelObjects(section).V(0) = 1
        Next

        Dim procId As Integer = 49
        Dim newProc As New PanelTableReport
        newProc.BuildReport(procId, panel.PanelObjects, panel)
        GlobalSettings.IsProbabilityCalculated = False

        ' Side by side: the values, their counts, their percents.
        Dim report As String = GlobalSettings.LastOutputForm.TextControl1.Text
        Assert.Contains("123", report)
        Assert.Contains("131", report)
        Assert.Contains("206020", report)
    End Sub

    <Fact>
    Public Sub DataListingShowsEachRowsValue()
        ProcedureRun.TypeColumns({10, 20, 30})
        ' The slots procedure 93's entry reads: the variable (1) and no number format (2).
        Dim panel As ZENDEZO.PanelFrm = ProcedureRun.NewPanel(9)
        panel.PanelObjects(1).V(0) = "1"
        panel.PanelObjects(2).V(0) = ""

        Dim procId As Integer = 93
        Dim newProc As New VariableFormatter
        newProc.LoadPanelData(procId, panel.PanelObjects, panel)
        GlobalSettings.IsProbabilityCalculated = False

        ' Side by side: the row number and its value.
        Dim report As String = GlobalSettings.LastOutputForm.TextControl1.Text
        Assert.Contains("110", report)
        Assert.Contains("220", report)
        Assert.Contains("330", report)
    End Sub

    <Fact>
    Public Sub AreaUnderTheCurveSumsTrapezoidsInTimeOrder()
        ' Responses 1 to 5 at times 3, 1, 2, 5, 4: in time order 2, 3, 1, 5, 4, so the trapezoids
        ' give (2 + 3) / 2 + (3 + 1) / 2 + (1 + 5) / 2 + (5 + 4) / 2 = 12; the largest response 5
        ' is at time 4, and the times run from 1 to 5 over 5 points.
        ProcedureRun.TypeColumns({1, 2, 3, 4, 5}, {3, 1, 2, 5, 4})
        ' The slots procedure 106's entry reads: the response (1), the time (2), no group (3), a
        ' zero baseline (4), and the statistics and listing sections (9, 10); no plot (11).
        Dim panel As ZENDEZO.PanelFrm = ProcedureRun.NewPanel(19)
        panel.PanelObjects(1).V(0) = "1"
        panel.PanelObjects(2).V(0) = "2"
        panel.PanelObjects(3).V(0) = ""
        panel.PanelObjects(4).V(0) = "0"
        panel.PanelObjects(9).V(0) = 1
        panel.PanelObjects(10).V(0) = 1

        Dim procId As Integer = 106
        Dim newProc As New PlotDataBuilder
        newProc.LoadChartData(procId, panel.PanelObjects, panel)
        GlobalSettings.IsProbabilityCalculated = False

        ' Side by side: area, largest response, its time, first and last time, points.
        Dim report As String = GlobalSettings.LastOutputForm.TextControl1.Text
        Assert.Contains("1254155", report)
    End Sub

End Class
