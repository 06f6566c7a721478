''' <summary>
''' The curve fit over a family of power models (procedure 356, FitReportWriter2, as PanelFrm
''' dispatches it): a response and a predictor typed into the data window, every one- and two-term
''' model of the family fitted, and the report window ranking them by R-squared. The power step of
''' a user-written model (FitRoutines.ApplyOperation).
''' </summary>
Public Class CurveFitTests

    <Fact>
    Public Sub PowerModelsAreRankedByTheirRSquared()
        ' Y 2, 4, 5, 4, 5 on X 1 to 5. A one-term model y = a + b f(x) has the R-squared of the
        ' straight line in f(x), Sxy^2 / (Sxx Syy): for f(x) = x it is 6^2 / (10 * 6) = 0.6; for
        ' f(x) = 1/x the values 1, 1/2, 1/3, 1/4, 1/5 have Sxx = 0.42694444 and Sxy = -1.48333333,
        ' so 2.20027778 / (0.42694444 * 6) = 0.85181274; for f(x) = 1/x^2, 0.87392826. Each line of
        ' the ranking holds the model's rank, its terms, its R-squared and its difference from the
        ' best; the best of the family, a two-term model, reaches 0.87478653, so the straight line
        ' lies 0.6 - 0.87478653 = -0.27478653 below it.
        ProcedureRun.TypeColumns({1, 2, 3, 4, 5}, {2, 4, 5, 4, 5})
        ' The whole family (45 at 0) with its default model boxes, the estimation, R-squared and
        ' ranking sections.
        Dim panel As ZENDEZO.PanelFrm = FitPanel({11, 20, 31, 42, 53, 55, 167})

        Dim procId As Integer = 356
        Dim newProc As New FitReportWriter2
        newProc.BuildFitPlots(procId, panel.PanelObjects, panel)
        GlobalSettings.IsProbabilityCalculated = False

        Dim report As String = GlobalSettings.LastOutputForm.TextControl1.Text
        Assert.Contains("0.874786534395", report)
        Assert.Contains("0.873928257484", report)
        Assert.Contains("0.851812741992", report)
        Assert.Contains("0.6-0.274786534395", report)
    End Sub

    <Fact>
    Public Sub LogisticCurveIsFittedToTheValuesThatMadeTheData()
        ' Y the logistic distribution function at location 3.5 and scale 1, 1 / (1 + e^-(x - 3.5)),
        ' on X 1 to 6: the least-squares fit of that model (procedure 538, FitReportWriter, model
        ' choice 2) must return 3.5 and 1, so its stored predictions are the data themselves:
        ' 0.07585818 at x = 1 up to 0.92414182 at x = 6. Started at 3 and 2 and held to one
        ' iteration (slot 15 at 0) it stops at 3.78 and 0.51, away from them.
        Dim xs(5), ys(5) As Double
        For row As Integer = 0 To 5
            xs(row) = row + 1
            ys(row) = 1 / (1 + Math.Exp(-(xs(row) - 3.5)))
        Next
        ProcedureRun.TypeColumns(xs, ys)
        Values.NumberFormat = Globalization.CultureInfo.CurrentCulture.NumberFormat

        ' The slots its entry reads: response column 2 (1), predictor column 1 (3), the model
        ' (5), the Marquardt settings (lambda 0.01, raised 10-fold and lowered 10-fold, no Nash
        ' step, 100 iterations), alpha 0.05, seed 12345, each parameter's bounds and start typed
        ' (mode 1: location -10, 3, 10; scale 0.01, 2, 10), no bootstrap, and the predicted
        ' values stored (150).
        Dim panel As ZENDEZO.PanelFrm = ProcedureRun.NewPanel(460)
        For Each textSlot As Integer In {61, 70, 91, 92, 300, 305}
            panel.PanelObjects(textSlot).V(0) = ""
        Next
        panel.PanelObjects(1).V(0) = "2"
        panel.PanelObjects(3).V(0) = "1"
        panel.PanelObjects(5).V(0) = 2
        panel.PanelObjects(11).V(0) = "0.01"
        panel.PanelObjects(12).V(0) = "10"
        panel.PanelObjects(13).V(0) = "0.1"
        panel.PanelObjects(14).V(0) = "0"
        panel.PanelObjects(15).V(0) = "100"
        panel.PanelObjects(20).V(0) = "0.05"
        panel.PanelObjects(63).V(0) = "12345"
        panel.PanelObjects(301).V(0) = 1
        panel.PanelObjects(302).V(0) = "-10"
        panel.PanelObjects(303).V(0) = "3"
        panel.PanelObjects(304).V(0) = "10"
        panel.PanelObjects(306).V(0) = 1
        panel.PanelObjects(307).V(0) = "0.01"
        panel.PanelObjects(308).V(0) = "2"
        panel.PanelObjects(309).V(0) = "10"
        panel.PanelObjects(150).V(0) = 1
        GlobalSettings.CurrentProcDataStorage.ResetProcDataStorage()

        Dim procId As Integer = 538
        Dim newProc As New FitReportWriter
        Dim stored As Object(,)
        Try
            newProc.BuildPlotReport(procId, panel.PanelObjects, panel)
            stored = GlobalSettings.CurrentProcDataStorage.StorageData
        Finally
            GlobalSettings.CurrentProcDataStorage.ResetProcDataStorage()
            GlobalSettings.IsProbabilityCalculated = False
        End Try
        For row As Integer = 1 To 6
            Assert.Equal(ys(row - 1), CDbl(stored(row, 1)), 10)
        Next
    End Sub

    <Fact>
    Public Sub StandardLinearFormFitsNineTickedTerms()
        ' The single-model fit (45 at 1, the standard linear form) with the eight plain terms and
        ' the first specialty term ticked (15 to 22 and 110): nine terms besides the intercept, so
        ' its model lists B1 to B9. Y is 3 + 2x with a small scatter, on X 1 to 12.
        Dim xs(11), ys(11) As Double
        For row As Integer = 0 To 11
            xs(row) = row + 1
            ys(row) = 3 + 2 * xs(row) + {0.1, -0.2, 0.15, 0.05, -0.1, 0.2}(row Mod 6) * (1 + row \ 6)
        Next
        ProcedureRun.TypeColumns(xs, ys)
        Dim panel As ZENDEZO.PanelFrm = FitPanel({15, 16, 17, 18, 19, 20, 21, 22, 110, 53, 55})
        panel.PanelObjects(45).V(0) = 1

        ' A run that stops on an error says so in a message box, which is answered here.
        Dim errorShown As Boolean = ProcedureRun.AnswerFirstButton(Sub()
                                                                        Dim newProc As New FitReportWriter2
                                                                        newProc.BuildFitPlots(356, panel.PanelObjects, panel)
                                                                    End Sub)
        GlobalSettings.IsProbabilityCalculated = False

        Assert.False(errorShown)
        Assert.Contains("+ B8 *  + B9 *", GlobalSettings.LastOutputForm.TextControl1.Text)
    End Sub

    <Fact>
    Public Sub PowerOfANegativeBaseKeepsTheExponentsSign()
        ' A user model's power step (FitRoutines.ApplyOperation, operation 6, as
        ' CurveModels.EvaluatePostfix calls it on a stack used from index 1): -2 ^ -2 is 0.25 and
        ' -2 ^ 4 is 16.
        Dim retCode As Integer
        Dim stack() As Double = {0, -2, -2}
        FitRoutines.ApplyOperation(6, 3, stack, retCode)
        Assert.Equal(0.25, stack(1))
        stack = {0, -2, 4}
        FitRoutines.ApplyOperation(6, 3, stack, retCode)
        Assert.Equal(16.0, stack(1))
    End Sub

    ''' <summary>
    ''' The slots procedure 356's panel (ReportPageModule, case 356) fills and its entry reads:
    ''' response column 2 untransformed (slot 1, transform list 2 at its sixth entry, the
    ''' identity), predictor column 1 (3), the Marquardt settings (starting lambda 0.01, raised
    ''' 10-fold and lowered 10-fold, no Nash step, 100 iterations) and 95% limits, and the given
    ''' check boxes ticked.
    ''' </summary>
    Private Shared Function FitPanel(ByVal checkBoxes() As Integer) As ZENDEZO.PanelFrm
        Values.NumberFormat = Globalization.CultureInfo.CurrentCulture.NumberFormat
        Dim panel As ZENDEZO.PanelFrm = ProcedureRun.NewPanel(183)
        For Each textSlot As Integer In {51, 66, 67, 71}
            panel.PanelObjects(textSlot).V(0) = ""
        Next
        panel.PanelObjects(1).V(0) = "2"
        panel.PanelObjects(2).V(0) = 5
        panel.PanelObjects(3).V(0) = "1"
        panel.PanelObjects(46).V(0) = "0.01"
        panel.PanelObjects(47).V(0) = "10"
        panel.PanelObjects(48).V(0) = "0.1"
        panel.PanelObjects(49).V(0) = "0"
        panel.PanelObjects(50).V(0) = "100"
        panel.PanelObjects(54).V(0) = "95"
        For Each checkBox As Integer In checkBoxes
            panel.PanelObjects(checkBox).V(0) = 1
        Next
        Return panel
    End Function

    <Fact>
    Public Sub SixParameterModelKeepsEachParametersBounds()
        ' Model 39's six parameters A to F, each with its own slot: A keeps 1 to 2, B's
        ' symmetric -5 to 5 starts at 0, and F keeps 6 to 7 with its start 6.5 flagged (two
        ' data points, (0, 0) and (1, 0)).
        Dim fit As RegressionModule.CFitType
        fit.MaxBetas = 10
        fit.FPT.ModelType = 39
        ReDim fit.Bound(10)
        For slot As Integer = 1 To 6
            fit.Bound(slot).Parm = Chr(slot + 64)
            fit.Bound(slot).Lower = slot
            fit.Bound(slot).Upper = slot + 1
        Next
        fit.Bound(2).Lower = -5
        fit.Bound(2).Upper = 5
        fit.Bound(6).Start = 6.5
        fit.Bound(6).StartFlag = 1
        Dim group As RegressionModule.CFGroupType
        group.NumObs = 2
        ReDim group.D(2)
        group.D(2).XTran = 1

        ModelSetup.PrepareFitGroup(fit, group)

        Assert.Equal({1.0, 2.0}, {group.LBnd(1), group.UBnd(1)})
        Assert.Equal({0.0, 5.0}, {group.LBnd(2), group.UBnd(2)})
        Assert.Equal({6.0, 7.0}, {group.LBnd(6), group.UBnd(6)})
        Assert.Equal(0, group.SVFlag(1))
    End Sub

End Class
