' Turns a fitted linear model into a printed report for the scatter plot. WriteResiduals walks the
' selected rows and fills the shared ComputedValues, OriginalValues and ResidualValues arrays. It
' also packs the valid residuals into FittedValues and can store the predictions and residuals.
' WriteDataRows reads those arrays to list one line per row, so it must run after WriteResiduals.
' PrintRegressionTable builds the summary table from ColumnSums, ColumnMeans and the active series
' into ReportBuffer.
Namespace Reporting
Partial Friend NotInheritable Class ScatterPlotReport

    ''' <summary>
    ''' Each prediction is Quartiles(0) plus Quartiles(k) times the value of predictor
    ''' SortedIndex(k). For example, with Quartiles {2, 3}, one predictor equal to 4 and an observed
    ''' value of 15, the prediction is 14 and the residual is 1.
    ''' </summary>
    Private Sub WriteResiduals()
        ' Compute predicted values and residuals for each row
        StyleMapper.AppendLine(Panel.RichTextBox_Notes, TextTable(141))
        ' Rows are read from index 1 to SelectedCount, so element 0 of each array stays unused.
        ReDim ResidualValues(SelectedCount)
        ReDim ComputedValues(SelectedCount)
        ReDim OriginalValues(SelectedCount)
        ReDim FittedValues(SelectedCount)
        PositiveCount = 0
        For ItemIndex = 1 To SelectedCount
            ' Cancellation is checked every 30 rows, and a progress note is written every 1000
            ' rows.
            If ItemIndex Mod 30 = 0 Then
                ChartHelpers.PollForCancel()
            End If
            If ItemIndex Mod 1000 = 0 Then
                StyleMapper.AppendLine(Panel.RichTextBox_Notes, StringTable.ReadString(570508) & CStr(ItemIndex))
            End If
            CurrentGroup = RowIndexMap(ItemIndex)
            ProcDataHelpers.LoadRowValuesOrBlank(CurrentGroup, ValueColumn, ValueItems, DataValues, ErrorCode)
            SkipFlag = 0
            ' The dependent variable sits in the FactorsB slot just after the SampleSize
            ' predictors.
            LastIndex = SampleSize + 1
            For RowCursor = 1 To SampleSize
                ' A predictor counts as missing when it is either the -1.7E+308 sentinel or
                ' DBNull, and any one missing predictor skips the row's prediction.
                If DataValues(FactorsB(SortedIndex(RowCursor)).Var.VarNo) = -1.7E+308 Then
                    SkipFlag = -1
                End If
                If IsDBNull(DataValues(FactorsB(SortedIndex(RowCursor)).Var.VarNo)) Then
                    SkipFlag = -1
                End If
            Next
            OriginalValues(ItemIndex) = DataValues(FactorsB(LastIndex).Var.VarNo)
            ' The residual starts as the sentinel, so a skipped row keeps it, and so does a row
            ' whose observed value is missing.
            ResidualValues(ItemIndex) = -1.7E+308
            If SkipFlag = 0 Then
                RunningSum = Series(ActiveSeriesIndex).Quartiles(0)
                For CurrentRow = 1 To SampleSize
                    GroupIndex = SortedIndex(CurrentRow)
                    RunningSum = RunningSum + DataValues(FactorsB(GroupIndex).Var.VarNo) * Series(ActiveSeriesIndex).Quartiles(CurrentRow)
                Next
                ComputedValues(ItemIndex) = RunningSum
                If Not IsDBNull(OriginalValues(ItemIndex)) AndAlso OriginalValues(ItemIndex) <> -1.7E+308 Then
                    ResidualValues(ItemIndex) = OriginalValues(ItemIndex) - RunningSum
                    ' PositiveCount counts the valid residuals, not positive ones, and it fills
                    ' FittedValues densely from 1 with no gaps for skipped rows.
                    PositiveCount = PositiveCount + 1
                    FittedValues(PositiveCount) = ResidualValues(ItemIndex)
                End If
                ' Storage item 1 receives the prediction and item 2 the residual, each only when
                ' that item is active; the residual stored can still be the sentinel.
                If GlobalSettings.CurrentProcDataStorage.ItemIsActive(1) Then
                    ProcDataHelpers.StoreDouble(RunningSum, CurrentGroup, 1, 0)
                End If
                If GlobalSettings.CurrentProcDataStorage.ItemIsActive(2) Then
                    ProcDataHelpers.StoreDouble(ResidualValues(ItemIndex), CurrentGroup, 2, 0)
                End If
            End If
        Next
        ChartHelpers.PollForCancel()
    End Sub

    ''' <summary>
    ''' The listing is skipped entirely when SelectedCount is larger than
    ''' GlobalSettings.DefaultRowHeight. Otherwise it prints the arrays that WriteResiduals filled.
    ''' </summary>
    Private Sub WriteDataRows()
        ' Do not list the rows if there are too many
        If SelectedCount > GlobalSettings.DefaultRowHeight Then
            Exit Sub
        End If

        PassCount = 0
        For ItemIndex = 1 To SelectedCount
            If ItemIndex Mod 1000 = 0 Then
                ChartHelpers.PollForCancel()
            End If
            ' PassCount is only zero before the first row, so the ruler, title and column headers
            ' are written once.
            If PassCount = 0 Then
                ChartHelpers.PollForCancel()
                AutoReportModule.ApplyRulerJustifications(Rulers(9), ReportBuffer)
                AutoReportModule.SetReportTitleOnly(TextTable(64) & TitlePrefix, 0, ReportBuffer)
                AutoReportModule.Invoke(TextTable(101), 0, TextTable(97), 0, TextTable(98), 0, TextTable(105), 0, ReportBuffer)
            End If
            PassCount = PassCount + 1
            ReDim RowValues(4)
            ' The printed columns run row id, observed, predicted, residual; the order of these
            ' assignments does not affect the output.
            RowValues(1) = RowIndexMap(ItemIndex)
            RowValues(3) = ComputedValues(ItemIndex)
            RowValues(2) = OriginalValues(ItemIndex)
            RowValues(4) = ResidualValues(ItemIndex)
            AutoReportModule.AppendValues(RowValues(1), PrintMode, RowValues(2), PrintMode, RowValues(3), PrintMode, RowValues(4), PrintMode, ReportBuffer, "", 0)
        Next

        AutoReportModule.ApplyKeepTogetherLayout(ReportBuffer, MatrixPrintHelpers.Defaults.Left, False, "", "", _
            AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.[Double], _
            1!, 0.25!, 0.5!, 1, 0.5!, 0.5!, _
            0.5!, 0.5!, 0.25!, 0.25!, 0.25!, 0.5!, 0.5!)
    End Sub

    ''' <summary>
    ''' Writes two header lines, then three rows from the FirstIndex column, an overall ratio row
    ''' and footer values into ReportBuffer.
    ''' </summary>
    Private Sub PrintRegressionTable()
        AutoReportModule.SetReportTitleOnly(TextTable(2) & TitlePrefix, 0, ReportBuffer)
        AutoReportModule.ApplyRulerJustifications(Rulers(4), ReportBuffer)
        AutoReportModule.Invoke("", 0, "", 0, TextTable(163), 0, TextTable(18), 0, "", 0, TextTable(161), 0, ReportBuffer)
        AutoReportModule.Invoke(TextTable(10), 0, TextTable(17), 0, TextTable(164), 0, TextTable(165), 0, TextTable(33), 0, TextTable(28), 0, ReportBuffer)

        ' This is the squared mean times the total weight, printed with 1 as its count; for
        ' example, a mean of 2 and a weight of 10 give 40.
        ChiSquare = ColumnMeans(FirstIndex) * ColumnMeans(FirstIndex) * TotalWeight
        AutoReportModule.AppendValues(TextTable(32), 0, 1, PrintMode, ChiSquare, PrintMode, ChiSquare, PrintMode, ReportBuffer, "", 0)

        ' ColumnSums(FirstIndex) is split in two by the series' Lowest value; a sum of 100 with
        ' Lowest 0.8 gives SumXY 80 and a StdError remainder of 20.
        SumXY = ColumnSums(FirstIndex) * Series(ActiveSeriesIndex).Lowest
        StdError = ColumnSums(FirstIndex) - SumXY
        ObservationCount = SampleSize
        ' Residual degrees of freedom. When zero or negative, every derived statistic is printed as the
        ' missing sentinel.
        DenominatorValue = TotalCount - FirstIndex
        If DenominatorValue <= 0 Then
            DenominatorValue = -1.7E+308
            MeanValue = -1.7E+308
            SlopeRatio = -1.7E+308
            SqrtSlope = -1.7E+308
            SlopeValue = -1.7E+308
            RatioValue = -1.7E+308
            StdDevRatio = -1.7E+308
        Else
            ' Continuing the example with TotalCount 12, FirstIndex 2 and SampleSize 2: the
            ' denominator is 10 and SlopeRatio is 2. MeanValue is 40 and SlopeValue is 20.
            ' RatioValue is the upper tail of the F distribution at 20 with 2 and 10 degrees of
            ' freedom.
            SlopeRatio = StdError / DenominatorValue
            SqrtSlope = Math.Sqrt(Math.Abs(SlopeRatio))
            MeanValue = SumXY / ObservationCount
            SlopeValue = MeanValue / SlopeRatio
            RatioValue = 1 - DistributionFunctions.FDistributionCdf(SlopeValue, ObservationCount, DenominatorValue)
            ' When the mean's magnitude is not above GlobalSettings.ChartScale, the ratio is
            ' printed as 0 rather than dividing by a near-zero mean.
            If Math.Abs(ColumnMeans(FirstIndex)) > GlobalSettings.ChartScale Then
                StdDevRatio = Math.Sqrt(Math.Abs(SlopeRatio)) / ColumnMeans(FirstIndex)
            Else
                StdDevRatio = 0
            End If
        End If

        AutoReportModule.AppendValues(TextTable(19), 0, SampleSize, PrintMode, SumXY, PrintMode, MeanValue, PrintMode, _
            ListSamples.FormatNumberValue(SlopeValue, StringTable.ReadString(935199)), PrintMode, _
            ListSamples.FormatNumberValue(RatioValue, StringTable.ReadString(917563)), PrintMode, ReportBuffer, "", 0)
        AutoReportModule.AppendValues(TextTable(24), 0, DenominatorValue, PrintMode, StdError, PrintMode, SlopeRatio, PrintMode, ReportBuffer, "", 0)
        AutoReportModule.AppendValues(TextTable(37), 0, TotalCount - 1, PrintMode, ColumnSums(FirstIndex), PrintMode, _
            ColumnSums(FirstIndex) / (TotalCount - 1), PrintMode, ReportBuffer, "", 0)
        AutoReportModule.AppendRow(ReportBuffer)

        AutoReportModule.AddBottomInfo1Parts(StringTable.ReadString(1289699), 0, ReportBuffer, 0)
        AutoReportModule.AddBottomInfo1Parts(StringTable.ReadString(295317), 0, ReportBuffer, 0)
        AutoReportModule.AddBottomInfo1Parts(TextTable(39), 0, ColumnMeans(FirstIndex), PrintMode, ReportBuffer, 0)
        AutoReportModule.AddBottomInfo1Parts(TextTable(38), 0, SqrtSlope, PrintMode, ReportBuffer, 0)
        AutoReportModule.AddBottomInfo1Parts(TextTable(30), 0, ListSamples.FormatNumberValue(Series(ActiveSeriesIndex).Lowest, FormatStrings(3)), PrintMode, ReportBuffer, 0)
        AutoReportModule.AddBottomInfo1Parts(TextTable(40), 0, StdDevRatio, PrintMode, ReportBuffer, 0)
        AutoReportModule.AddBottomInfo1Parts(StringTable.ReadString(295317), 0, ReportBuffer, 0)

        ' Lines from Label1 and NoteLine are added only when they are non-empty.
        If Not Label1 = "" Or Not NoteLine = "" Then
            If Label1 <> "" Then
                AutoReportModule.AddBottomInfo2Parts(Label1, 0, ReportBuffer, 0)
            End If
            If NoteLine <> "" Then
                AutoReportModule.AddBottomInfo2Parts(NoteLine, 0, ReportBuffer, 0)
            End If
        End If

        ' This is the same layout call as WriteDataRows, except that the third argument is True.
        AutoReportModule.ApplyKeepTogetherLayout(ReportBuffer, MatrixPrintHelpers.Defaults.Left, True, "", "", _
            AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.[Double], _
            1!, 0.25!, 0.5!, 1, 0.5!, 0.5!, _
            0.5!, 0.5!, 0.25!, 0.25!, 0.25!, 0.5!, 0.5!)
    End Sub

End Class
End Namespace
