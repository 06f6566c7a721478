' These routines lay out three report sections for a fitted column, using state shared across the
' class: PrintState, Messages, Rulers, Coefficients, CurrentColumn, ObservationCount and Records.
' PrintSummaryReport writes a variance table with an F test, then footer lines. BuildDetailPage
' writes one row per variable up to CurrentColumn. BuildMatrixReport configures MatrixPrinter and
' copies the observations into a table indexed from 1 before handing it to AutoReportModule. Each
' page ends with a single layout call, after all of its rows have been appended.
Namespace Reporting

    Partial Friend NotInheritable Class ScatterReport

        Private Sub PrintSummaryReport()
            AutoReportModule.SetReportTitleOnly(Messages(2) & ReportPrefix, 0, PrintState)
            AutoReportModule.ApplyRulerJustifications(Rulers(4), PrintState)
            AutoReportModule.Invoke("", 0, "", 0, Messages(163), 0, Messages(18), 0, "", 0, Messages(161), 0, PrintState)
            AutoReportModule.Invoke(Messages(10), 0, Messages(17), 0, Messages(164), 0, Messages(165), 0, Messages(33), 0, Messages(28), 0, PrintState)

            TotalVariance = Coefficients(CurrentColumn) * Coefficients(CurrentColumn) * TotalWeightSum
            AutoReportModule.AppendValues(Messages(32), 0, 1, NoValue, TotalVariance, NoValue, TotalVariance, NoValue, PrintState, "", 0)

            CrossSum = ColumnWeights(CurrentColumn) * Records(CurrentFactor).Lowest
            StdError = ColumnWeights(CurrentColumn) - CrossSum
            SampleCount = SampleTotal
            ' Residual degrees of freedom: for example, 20 observations with CurrentColumn 3 give
            ' 17.
            DegreesOfFreedom = ObservationCount - CurrentColumn
            ' VarianceEstimate is the residual sum divided by its degrees of freedom, and
            ' MeanValue is CrossSum per sample. Their ratio, ScaledMean, is the F statistic. One
            ' minus the F CDF turns it into an upper-tail probability.
            VarianceEstimate = StdError / DegreesOfFreedom
            MeanValue = CrossSum / SampleCount
            ScaledMean = MeanValue / VarianceEstimate
            ResidualRatio = 1 - DistributionFunctions.FDistributionCdf(ScaledMean, SampleCount, DegreesOfFreedom)

            ' The ratio is computed only when the coefficient's magnitude exceeds ChartScale, so a
            ' near-zero coefficient is never used as a divisor. For example, a coefficient of 2
            ' with VarianceEstimate 4 gives sqrt(4)/2 = 1.
            If Math.Abs(Coefficients(CurrentColumn)) > GlobalSettings.ChartScale Then
                StdErrorRatio = Math.Sqrt(VarianceEstimate) / Coefficients(CurrentColumn)
            Else
                StdErrorRatio = 0
            End If

            AutoReportModule.AppendValues(Messages(19), 0, SampleTotal, NoValue, CrossSum, NoValue, MeanValue, NoValue, ListSamples.FormatNumberValue(ScaledMean, StringTable.ReadString(935199)), NoValue, ListSamples.FormatNumberValue(ResidualRatio, StringTable.ReadString(917563)), NoValue, PrintState, "", 0)
            AutoReportModule.AppendValues(Messages(24), 0, DegreesOfFreedom, NoValue, StdError, NoValue, VarianceEstimate, NoValue, PrintState, "", 0)
            ' The total row uses ObservationCount - 1 degrees of freedom and its own mean square.
            ' For example, a weight of 38 over 20 observations gives 38/19 = 2.
            AutoReportModule.AppendValues(Messages(37), 0, ObservationCount - 1, NoValue, ColumnWeights(CurrentColumn), NoValue, ColumnWeights(CurrentColumn) / (ObservationCount - 1), NoValue, PrintState, "", 0)

            AutoReportModule.AddBottomInfo1Parts(StringTable.ReadString(1289699), 0, PrintState, 0)
            AutoReportModule.AddBottomInfo1Parts(StringTable.ReadString(295317), 0, PrintState, 0)
            AutoReportModule.AddBottomInfo1Parts(Messages(39), 0, Coefficients(CurrentColumn), NoValue, PrintState, 0)
            AutoReportModule.AddBottomInfo1Parts(Messages(38), 0, Math.Sqrt(VarianceEstimate), NoValue, PrintState, 0)
            AutoReportModule.AddBottomInfo1Parts(Messages(30), 0, ListSamples.FormatNumberValue(Records(CurrentFactor).Lowest, FormatCodes(3)), NoValue, PrintState, 0)
            AutoReportModule.AddBottomInfo1Parts(Messages(40), 0, StdErrorRatio, NoValue, PrintState, 0)
            AutoReportModule.AddBottomInfo1Parts(StringTable.ReadString(295317), 0, PrintState, 0)

            ' Each non-empty text becomes its own bottom line, and the header comes before the
            ' footer.
            If HeaderText <> "" Or FooterText <> "" Then
                If HeaderText <> "" Then
                    AutoReportModule.AddBottomInfo2Parts(HeaderText, 0, PrintState, 0)
                End If
                If FooterText <> "" Then
                    AutoReportModule.AddBottomInfo2Parts(FooterText, 0, PrintState, 0)
                End If
            End If

            AutoReportModule.ApplyKeepTogetherLayout(PrintState, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.[Double], 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
        End Sub

        Private Sub BuildDetailPage()
            AutoReportModule.SetReportTitleOnly(Messages(6), 0, PrintState)
            AutoReportModule.ApplyRulerJustifications(Rulers(8), PrintState)
            AutoReportModule.Invoke("", 0, "", 0, "", 0, Messages(23), 0, PrintState)
            AutoReportModule.Invoke(Messages(7), 0, Messages(9), 0, Messages(18), 0, Messages(20), 0, Messages(168), 0, Messages(169), 0, PrintState)

            For LoopIndex = 1 To CurrentColumn
                ' HeaderRows and ColumnTotal locate the variable's diagonal entry, which is then
                ' read from ResultMatrix.
                MatrixPrintHelpers.MapTriangularIndex(LoopIndex, LoopIndex, HeaderRows, ColumnTotal)
                ' This near-minimum Double stays as the value when the diagonal is not positive or
                ' there is only one observation. For example, a diagonal of 36 with 10
                ' observations gives sqrt(36/9) = 2.
                Slope = -1.7E+308
                If ResultMatrix(HeaderRows, ColumnTotal) > 0 And ObservationCount > 1 Then
                    Slope = Math.Sqrt(ResultMatrix(HeaderRows, ColumnTotal) / (ObservationCount - 1))
                End If
                AutoReportModule.AppendValues(VariableNames(LoopIndex), 0, ObservationCount, NoValue, Coefficients(LoopIndex), NoValue, Slope, NoValue, ColumnMinimums(LoopIndex), NoValue, ColumnMaximums(LoopIndex), NoValue, PrintState, "", 0)
            Next

            AutoReportModule.ApplyKeepTogetherLayout(PrintState, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.[Double], 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
        End Sub

        Private Sub BuildMatrixReport()
            AutoReportModule.WriteSectionList(115, 115, PanelCode, SectionList)
            ' Reserves rows for the data lines plus four more. For example, PointCount 5 gives 9.
            GlobalSettings.CurrentSheetFormat.ExtraRows = 4 + PointCount

            MatrixPrintHelpers.ResetPrintOptions(MatrixPrinter)
            MatrixPrinter.Page = PrintState.Ptt
            MatrixPrinter.SectionTitle = Messages(115)
            MatrixPrinter.Dbl = NoValue
            ' Only six column formats are set, which matches MaxColumns below.
            For LoopIndex = 1 To 6
                MatrixPrinter.ColFormat(LoopIndex) = FormatCodes(1)
            Next
            MatrixPrinter.NumHeaders = 1
            MatrixPrinter.BoldHeaders = -1
            MatrixPrinter.UnderlineHeaders = -1
            MatrixPrinter.MatFormat = 1
            ' Records is read from index 0 to PointCount, so the table has PointCount + 1 rows.
            MatrixPrinter.NumRows = PointCount + 1
            MatrixPrinter.NumColumns = SampleTotal
            MatrixPrinter.MaxRows = GlobalSettings.CurrentSheetFormat.MaxRowCount
            ChartHelpers.PollForCancel()
            MatrixPrinter.MaxColumns = 6
            MatrixPrinter.LabelRuler = Rulers(2)
            MatrixPrinter.DataRuler = Rulers(2)
            MatrixPrinter.CornerText1 = StringTable.ReadString(1326335)

            ' Label slot 0 is left unused, and row i takes its label from Records(i - 1).
            ReDim RowLabels(PointCount + 1)
            For LoopIndex = 1 To PointCount + 1
                PreviousIndex = LoopIndex - 1
                ' Zero and values of at least 1e-8 go through the numeric format. Smaller positive
                ' values and negatives fall back to CStr.
                If Records(PreviousIndex).Dispersion2 >= 0.00000001 Or Records(PreviousIndex).Dispersion2 = 0 Then
                    RowLabels(LoopIndex) = ListSamples.FormatNumberValue(Records(PreviousIndex).Dispersion2, FormatCodes(2))
                Else
                    RowLabels(LoopIndex) = CStr(Records(PreviousIndex).Dispersion2)
                End If
            Next

            ReDim ColumnHeaders(SampleTotal)
            For LoopIndex = 1 To SampleTotal
                ' Column headers come from FactorsB through SelectedIndices, so column i shows the
                ' i-th selected factor.
                ColumnHeaders(LoopIndex) = FactorsB(SelectedIndices(LoopIndex)).VarName
            Next

            ReDim ReportTable(PointCount + 1, SampleTotal)
            For RowCursor = 1 To PointCount + 1
                For LoopIndex = 1 To SampleTotal
                    ReportTable(RowCursor, LoopIndex) = Records(RowCursor - 1).Observations(LoopIndex)
                Next
            Next

            AutoReportModule.FillMatrixTable(0, MatrixPrinter, ReportTable, RowLabels, ColumnHeaders, VariableNames, PrintState, MatrixPrintHelpers.Defaults.Center)
            ' The table's values are zeroed once printing is done, but the array itself stays
            ' allocated.
            Array.Clear(ReportTable, 0, ReportTable.Length)
        End Sub

    End Class

End Namespace
