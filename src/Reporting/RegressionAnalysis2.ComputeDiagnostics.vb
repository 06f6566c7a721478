' Computes residual diagnostics for a fitted regression, then assembles the report from them.
' ComputeDiagnostics walks every used row, expands each into as many copies as its count, and
' fills the shared residual, X, Y and weight arrays while summing PRESS, Durbin-Watson and
' lagged-product totals. It then runs equal-variance, lack-of-fit, moment and normality tests over
' those arrays. BuildReport reads the same arrays and the ZWarn flag, so it must run after
' ComputeDiagnostics. It then writes each table whose panel switch is on.
Namespace Reporting
Partial Friend NotInheritable Class RegressionAnalysis2
    Private Sub ComputeDiagnostics()
        Dim plotIndex As Integer
        StyleMapper.AppendLine(ParentPanel.RichTextBox_Notes, StringTable.ReadString(878010))
        ' Number of fitted parameters: 2 with an intercept, 1 when NoIntercept is 1. With n = 20
        ' and an intercept, ResidualDf is 18 and TotalDf is 17.
        DfCorrection = 2 - Regression.NoIntercept
        ResidualDf = Regression.SampleCount - DfCorrection
        TotalDf = Regression.SampleCount - DfCorrection - 1
        WeightedSquares = 0
        SquaredDiffSum = 0
        If Regression.SampleCount > 0 Then
            ' Cutoffs scale with p/n. For n = 20 and p = 2 they are 0.2, 0.3 and 2*sqrt(0.1) ≈
            ' 0.632. With no samples they are set to 100 so that no division by zero occurs.
            LeverageCutoff = 2 * DfCorrection / Regression.SampleCount
            MarkerSize = 2.5
            ThirdMoment = 3 * DfCorrection / Regression.SampleCount
            ModelSpread = 2 * Math.Sqrt(1 * DfCorrection / Regression.SampleCount)
        Else
            LeverageCutoff = 100
            MarkerSize = 100
            ThirdMoment = 100
            ModelSpread = 100
        End If
        Regression.Press = 0
        Regression.PressAbs = 0
        Regression.ResidAbs = 0
        'Previous residual, used for the Durbin-Watson statistic
        PreviousResidual = -1.7E+308
        UsedRowCount = Regression.NRowsUsed
        ' Arrays are sized 0..n and filled from index 1, matching RowCounter's pre-increment.
        ReDim ResidualArray(CInt(Regression.SampleCount))
        ReDim XValues(CInt(Regression.SampleCount))
        ReDim YValues(CInt(Regression.SampleCount))
        ReDim Weights(CInt(Regression.SampleCount))

        MaxLag = 24
        ' SumCells(k) collects sums of residual products k positions apart; index 0 holds the sum
        ' of squares.
        ReDim SumCells(MaxLag)
        Regression.ResidFlag = 0

        RowCounter = 0
        plotIndex = 0
        For RowPosition = 1 To Regression.NRowsUsed
            StyleMapper.AppendLineEvery(500, RowPosition, ParentPanel.RichTextBox_Notes, StringTable.ReadString(570508) & CStr(RowPosition))

            Call RegressionReport3.ReadRegressionInputs(Regression.RowUsed(RowPosition), Regression.VariableCount, Regression.ValueDescriptors, ColumnCells, Regression.XVariableIndex, Regression.YVariableIndex, Regression.FVariableIndex, Regression.Wv, RowData.IntervalScale, RowData.IntervalSpread, RowData.IntervalStdError, RowData.IntervalRatio, MeanVector)
            Call RegressionReport3.ComputeInfluenceDiagnostics(Regression, RowData)

            ' A row enters the arrays only if its residual is present, its count
            ' (IntervalStdError) is at least 1 and its weight is positive.
            If Not (RowData.IntervalMean = -1.7E+308) And RowData.IntervalStdError >= 1 And RowData.IntervalRatio > 0 Then
                ' The row is repeated once per unit of its count. A count of 3 adds three
                ' identical entries, so their lag-1 products each equal the squared residual.
                For ColumnIndex = 1 To CInt(RowData.IntervalStdError)
                    RowCounter += 1
                    ResidualArray(RowCounter) = RowData.IntervalMean
                    XValues(RowCounter) = RowData.IntervalScale
                    YValues(RowCounter) = RowData.IntervalSpread
                    Weights(RowCounter) = RowData.IntervalRatio
                    'Sums of lagged residual products for lags 0 to MaxLag
                    For LagIndex = 0 To MaxLag
                        PriorIndex = RowCounter - LagIndex
                        If PriorIndex > 0 Then
                            SumCells(LagIndex) += ResidualArray(RowCounter) * ResidualArray(PriorIndex)
                        End If
                    Next LagIndex
                Next ColumnIndex
                ' Only complete rows get a plot point, so plotIndex can stay below RowCounter.
                If Regression.RowComplete(RowPosition) = 1 Then
                    plotIndex += 1
                    With PlotPoints(plotIndex)
                        .Resid = RowData.IntervalMean
                        .RStudent = RowData.IntervalCount
                    End With
                End If
            End If

            LeverageValue = RowData.IntervalLevel
            LeverageObject = RowData.CenterStdError

            ' Leverage must lie strictly between the threshold and 1, which keeps 1 - h away from
            ' zero in the division below.
            If RowData.IntervalLevel > GlobalSettings.ChartScale And RowData.IntervalLevel < 1 And RowData.IntervalStdError > 0 And Not (RowData.IntervalMean = -1.7E+308) Then
                ' This is the deleted (PRESS) residual e/(1-h). For e = 0.5 and h = 0.5 it is 1.0,
                ' adding count × 1.0 to Press.
                StudentizedResid = RowData.IntervalMean / (1.0 - RowData.IntervalLevel)

                Regression.PressAbs += RowData.IntervalStdError * Math.Abs(StudentizedResid)
                Regression.ResidAbs += RowData.IntervalStdError * Math.Abs(RowData.IntervalMean)
                Regression.Press += RowData.IntervalStdError * StudentizedResid * StudentizedResid
                WeightedSquares += RowData.IntervalStdError * RowData.IntervalMean * RowData.IntervalMean
                'durbin watson stat
                If PreviousResidual <> -1.7E+308 Then
                    SquaredDiffSum += (RowData.IntervalMean - PreviousResidual) * (RowData.IntervalMean - PreviousResidual)
                End If
                PreviousResidual = RowData.IntervalMean
            End If
        Next RowPosition
        ' Lags are scaled to autocorrelations only when the lag-0 sum is meaningful. For n = 20,
        ' lags 1–14 are scaled and lags 15–24 are marked missing.
        If SumCells(0) > GlobalSettings.ChartScale Then
            'The lagged sums are divided by the lag 0 sum
            For ColumnIndex = 1 To MaxLag
                If Not IsDBNull(SumCells(ColumnIndex)) Then
                    If ColumnIndex < Regression.SampleCount - 5 Then
                        SumCells(ColumnIndex) = SumCells(ColumnIndex) / SumCells(0)
                    Else
                        SumCells(ColumnIndex) = -1.7E+308
                    End If
                End If
            Next ColumnIndex
        End If

        StyleMapper.AppendLine(ParentPanel.RichTextBox_Notes, StringTable.ReadString(597025))
        Call CriticalValueTable.ResetOmnibusResult(NormTestB)
        If Regression.SampleCount > 0 Then
            ' Equal variance and moments use ResidualArray still paired index-by-index with
            ' XValues. They must run before the sort below, which reorders ResidualArray alone.
            Call RegressionReport3.ComputeEqualVariance(CInt(Regression.SampleCount), Regression.LevGroups, ResidualArray, XValues, Regression.Alpha, Regression.VarianceType)
            Call RegressionReport3.ComputeLackOfFit(XValues, YValues, Weights, Regression)
            Call RegressionReport3.ComputeRegressionMoments(CInt(Regression.SampleCount), MomentSum, 0, ResidualArray, XValues, NormTestB.MaxMoments, MomentArray, StudentResiduals, ParentPanel)
            Call CriticalValueTable.ComputeMomentTests(MomentSum, MomentArray, StudentResiduals, NormTestB)
            ' Shapiro-Wilk and Anderson-Darling read the residuals in ascending order, so the sort
            ' has to come first.
            Call ArraySorter.SortLeadingDoubles(CInt(Regression.SampleCount), ResidualArray)
            Call ShapiroWilk.ShapiroWilkTest(CInt(Regression.SampleCount), ResidualArray, Regression.SWilk, Regression.SWilkProb, NormalityFlag)

            Call ShapiroWilk.AndersonDarlingTest(CInt(Regression.SampleCount), ResidualArray, 2, Regression.AndersonDarlingStatistic, Regression.ADProb, NormalityFlag)
            ChartHelpers.PollForCancel()

        End If

        'caclulate R squared values
        If Regression.Press > 0 Then
            If Regression.AdjustedX(4) > GlobalSettings.ChartScale Then
                ' With Press = 12 and AdjustedX(4) = 48, PressR2 is 0.75. A zero Press or a small
                ' denominator leaves it missing.
                Regression.PressR2 = 1.0 - (Regression.Press / Regression.AdjustedX(4))
            Else
                Regression.PressR2 = -1.7E+308
            End If
        Else
            Regression.PressR2 = -1.7E+308
        End If

        'Compute DW Statistic
        If Math.Abs(WeightedSquares) > GlobalSettings.ChartScale Then
            ' With SquaredDiffSum = 30 and WeightedSquares = 15, DW is 2.0. A near-zero
            ' denominator sets ZWarn, which BuildReport turns into an extra title line.
            Regression.DurbinWatsonTest.DW = SquaredDiffSum / WeightedSquares
        Else
            Regression.ZWarn = 1
            Regression.DurbinWatsonTest.DW = -1.7E+308
        End If
    End Sub

    Private Sub BuildReport()
        MainReport.Ptt.Title = TitleLines(1)
        MainReport.Ptt.Line1a = StringTable.ReadString(981933) & Regression.Collab(Regression.YPartition) & StringTable.ReadString(981968) & Regression.Collab(Regression.XPartition)
        MainReport.Ptt.Line1b = ""
        ' The second title line names the weight and/or frequency variables. If neither is set,
        ' Line2a keeps whatever it held before.
        If Regression.Wv > 0 And Regression.FVariableIndex > 0 Then
            MainReport.Ptt.Line2a = StringTable.ReadString(982011) & Regression.Collab(Regression.WP) & StringTable.ReadString(982030) & Regression.Collab(Regression.FP)
        ElseIf Regression.Wv > 0 Then
            MainReport.Ptt.Line2a = StringTable.ReadString(982011) & Regression.Collab(Regression.WP)
        ElseIf Regression.FVariableIndex > 0 Then
            MainReport.Ptt.Line2a = StringTable.ReadString(982065) & Regression.Collab(Regression.FP)
        End If

        'third line of text box
        If Regression.ZWarn = 0 Then

            MainReport.Ptt.Line3a = ""

        Else
            MainReport.Ptt.Line3a = AutoReportModule.BuildPageLabel()
        End If
        GlobalSettings.CurrentSheetFormat.ActiveFlag = 0

        ' Uses the XValues, YValues and Weights arrays filled by ComputeDiagnostics, so those must
        ' be current.
        Call LifeTableCalculator.ComputeRandomizationProbability(XValues, YValues, Weights, Regression, ParentPanel)
        ' Each PanelObjects(...).V(0) is an on/off switch for one optional table, checked
        ' independently in this fixed order.
        If PanelObjects(16).V(0) <> 0 Then
            Call BuildSummaryReport()
        End If
        If PanelObjects(18).V(0) <> 0 Then
            Call WriteSummaryTable()
        End If
        StyleMapper.AppendLine(ParentPanel.RichTextBox_Notes, StringTable.ReadString(922292))
        If PanelObjects(168).V(0) <> 0 Then
            Call WriteCorrelationTable()
        End If
        If PanelObjects(169).V(0) <> 0 Then
            Call RenderSpearman()
        End If
        If PanelObjects(170).V(0) <> 0 Then
            Call WriteHeatExchangerReport()
        End If

        If PanelObjects(160).V(0) <> 0 Then
            Call WriteSlopeTable()
        End If
        If PanelObjects(161).V(0) <> 0 Then
            Call WriteSpearmanTable()
        End If
        If PanelObjects(162).V(0) <> 0 Then
            Call WriteMomentTable()
        End If
        ' The two passes differ only in the title set, label and picture size passed to SyncState.
        ' Both reset FirstSectionTitle to 1.
        If ReportOptionC > 0 Then
            MainReport.PictureSizeFlag = Regression.PictureSizeXY
            MainReport.FirstSectionTitle = 1
            AutoReportModule.SyncState(ReportOptionC, StringTable.ReadString(870323), 4, 4, 21, SectionTitles, SectionCount, TitleLines, RulerArray, SectionList, MainReport)
        End If


        If ReportOptionB > 0 Then
            StyleMapper.AppendLine(ParentPanel.RichTextBox_Notes, StringTable.ReadString(982094))
            MainReport.PictureSizeFlag = Regression.PictureSizeFlag
            MainReport.FirstSectionTitle = 1
            AutoReportModule.SyncState(ReportOptionB, StringTable.ReadString(877965), 4, 4, 21, OptionLabels, SectionCount, TitleLines, RulerArray, SectionList, MainReport)
        End If
        StyleMapper.AppendLine(ParentPanel.RichTextBox_Notes, StringTable.ReadString(982117))
    End Sub


End Class
End Namespace
