' Writes two correlation sections into MainReport. The first covers the sample correlation, with
' its confidence limits and bounds. The second covers the rank correlation and its interval. Both
' methods follow the same path: a title, a subtitle chosen by ModelSelector and three header rows,
' then one interval computation, one formatted data row and a keep-together layout pass.
' ModelSelector 0 fills both sides of the interval, 1 fills only the upper side and any other
' value only the lower, with a placeholder string in the omitted cells; both methods write the
' class fields StepCounter, CorrelationScaled and RowCells, so each overwrites what the other left
' there.
Namespace Reporting

    Partial Friend NotInheritable Class RegressionAnalysis2

        ''' <summary>
        ''' The title and header rows must be appended before the data row, because AppendValues
        ''' adds to MainReport after them; each header Invoke carries six columns, matching the six
        ''' values appended at the end.
        ''' </summary>
        Private Sub WriteCorrelationTable()
            StepCounter = 0
            ' StepCounter is set to zero on the line above, so this header block runs on every
            ' call.
            If StepCounter = 0 Then
                ChartHelpers.PollForCancel()
                AutoReportModule.SetReportTitleOnly(StringTable.ReadString(982355), 0, MainReport)
                Select Case ModelSelector
                    Case 0
                        AutoReportModule.AppendFormattedNumber(StringTable.ReadString(982450), 0, MainReport, 3)
                    Case 1
                        AutoReportModule.AppendFormattedNumber(StringTable.ReadString(982519), 0, MainReport, 3)
                    Case Else
                        AutoReportModule.AppendFormattedNumber(StringTable.ReadString(982600), 0, MainReport, 3)
                End Select
                AutoReportModule.Invoke("", 0, "", 0, StringTable.ReadString(982681), 0, "", 0, StringTable.ReadString(982740), 0, "", 0, MainReport)
                AutoReportModule.Invoke(StringTable.ReadString(828940), 0, "", 0, StringTable.ReadString(982811) & CStr(ReportNumber) & StringTable.ReadString(982828), 0, "", 0, StringTable.ReadString(982811) & CStr(ReportNumber) & StringTable.ReadString(982828), 0, MainReport)
                AutoReportModule.Invoke(StringTable.ReadString(203780), 0, StringTable.ReadString(623568), 0, StringTable.ReadString(85551), 0, StringTable.ReadString(85614), 0, StringTable.ReadString(85551), 0, StringTable.ReadString(85614), 0, MainReport)
            End If
            StepCounter = StepCounter + 1

            ' For any model other than 0 the base value is doubled before the interval call, so a
            ' CorrelationBase of 0.05 becomes 0.10.
            If ModelSelector = 0 Then
                CorrelationScaled = CorrelationBase
            Else
                CorrelationScaled = 2 * CorrelationBase
            End If

            ' After this call the code reads Regression.CorrLCL and Regression.CorrUCL and prints
            ' CorrLowerBound and CorrUpperBound, so the table depends on the values these hold
            ' once the call returns.
            RegressionReport3.ComputeCorrelationBounds(Regression.SampleCount, Regression.Corr, CorrelationScaled, Regression.CorrLCL, Regression.CorrUCL, CorrLowerBound, CorrUpperBound, SlopeLowerLimit, SlopePValue, 0.00001, 0)

            ' -1.7E+308 marks a missing limit and is passed through unsquared. Otherwise the
            ' R-squared limit is the square of the correlation limit, so a lower limit of -0.6
            ' gives 0.36.
            If Regression.CorrLCL <> -1.7E+308 Then
                Regression.RSquaredLowerLimit = Regression.CorrLCL * Regression.CorrLCL
            Else
                Regression.RSquaredLowerLimit = -1.7E+308
            End If
            If Regression.CorrUCL <> -1.7E+308 Then
                Regression.RSquaredUpperLimit = Regression.CorrUCL * Regression.CorrUCL
            Else
                Regression.RSquaredUpperLimit = -1.7E+308
            End If

            ' Index 0 stays unused, and cells 1 to 6 hold the correlation, sample count, the two
            ' confidence limits and the two bounds, in that order.
            ReDim RowCells(8)
            RowCells(1) = ListSamples.FormatNumberValue(Regression.Corr, Regression.FormatSlope)
            RowCells(2) = Regression.SampleCount
            Select Case ModelSelector
                Case 0
                    RowCells(3) = ListSamples.FormatNumberValue(Regression.CorrLCL, Regression.FormatRSquared)
                    RowCells(4) = ListSamples.FormatNumberValue(Regression.CorrUCL, Regression.FormatRSquared)
                    RowCells(5) = ListSamples.FormatNumberValue(CorrLowerBound, Regression.FormatRSquared)
                    RowCells(6) = ListSamples.FormatNumberValue(CorrUpperBound, Regression.FormatRSquared)
                ' For model 1 the placeholder string replaces both lower-side cells, matching the
                ' subtitle chosen for that model above.
                Case 1
                    RowCells(3) = StringTable.ReadString(167297)
                    RowCells(4) = ListSamples.FormatNumberValue(Regression.CorrUCL, Regression.FormatRSquared)
                    RowCells(5) = StringTable.ReadString(167297)
                    RowCells(6) = ListSamples.FormatNumberValue(CorrUpperBound, Regression.FormatRSquared)
                Case Else
                    RowCells(3) = ListSamples.FormatNumberValue(Regression.CorrLCL, Regression.FormatRSquared)
                    RowCells(4) = StringTable.ReadString(167297)
                    RowCells(5) = ListSamples.FormatNumberValue(CorrLowerBound, Regression.FormatRSquared)
                    RowCells(6) = StringTable.ReadString(167297)
            End Select
            AutoReportModule.AppendValues(RowCells(1), 0, RowCells(2), 0, RowCells(3), 0, RowCells(4), 0, RowCells(5), 0, RowCells(6), 0, MainReport, "", 0)

            ' Only columns 2 and 4 have their spacing scaled, each by a factor of 2.0, before the
            ' layout pass.
            Dim columns(1) As Integer
            columns(0) = 2
            columns(1) = 4
            AutoReportModule.ScaleColumnSpacings(columns, 2.0F, MainReport)
            AutoReportModule.ApplyKeepTogetherLayout(MainReport, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
        End Sub

        ''' <summary>
        ''' The rank correlation is computed first because the interval call and the formatting
        ''' below both read Regression.Spearman.
        ''' </summary>
        Private Sub RenderSpearman()
            RegressionReport3.CalculateRankCorrelation(CInt(Regression.SampleCount), Regression.WeightProbability, XValues, YValues, Weights, Regression.Spearman)

            StepCounter = 0
            If StepCounter = 0 Then
                ChartHelpers.PollForCancel()
                AutoReportModule.SetReportTitleOnly(StringTable.ReadString(982867), 0, MainReport)
                Select Case ModelSelector
                    Case 0
                        AutoReportModule.AppendFormattedNumber(StringTable.ReadString(982974), 0, MainReport, 3)
                    Case 1
                        AutoReportModule.AppendFormattedNumber(StringTable.ReadString(983033), 0, MainReport, 3)
                    Case Else
                        AutoReportModule.AppendFormattedNumber(StringTable.ReadString(983104), 0, MainReport, 3)
                End Select
                ' These header rows carry four columns each, matching the four values appended to
                ' the data row below.
                AutoReportModule.Invoke("", 0, "", 0, StringTable.ReadString(982740), 0, "", 0, MainReport)
                AutoReportModule.Invoke(StringTable.ReadString(983175), 0, "", 0, StringTable.ReadString(982811) & CStr(ReportNumber) & StringTable.ReadString(982828), 0, MainReport)
                AutoReportModule.Invoke(StringTable.ReadString(203780), 0, StringTable.ReadString(623568), 0, StringTable.ReadString(85551), 0, StringTable.ReadString(85614), 0, MainReport)
            End If
            StepCounter = StepCounter + 1

            ' The same doubling rule as in the table above applies here.
            If ModelSelector = 0 Then
                CorrelationScaled = CorrelationBase
            Else
                CorrelationScaled = 2 * CorrelationBase
            End If

            ' After this call WeightTotal and _bottomMargin are printed as the lower and upper
            ' limits, so the row depends on the values they hold once the call returns.
            RegressionReport3.ComputeFisherIntervals(Regression.SampleCount, Regression.Spearman, CorrelationScaled, WeightTotal, _bottomMargin)

            ' Cells 1 to 4 hold the rank correlation, sample count, lower limit and upper limit;
            ' cells 0, 5 and 6 stay empty.
            ReDim RowCells(6)
            RowCells(1) = ListSamples.FormatNumberValue(Regression.Spearman, Regression.FormatSlope)
            RowCells(2) = Regression.SampleCount
            Select Case ModelSelector
                Case 0
                    RowCells(3) = ListSamples.FormatNumberValue(WeightTotal, Regression.FormatRSquared)
                    RowCells(4) = ListSamples.FormatNumberValue(_bottomMargin, Regression.FormatRSquared)
                Case 1
                    RowCells(3) = StringTable.ReadString(167297)
                    RowCells(4) = ListSamples.FormatNumberValue(_bottomMargin, Regression.FormatRSquared)
                Case Else
                    RowCells(3) = ListSamples.FormatNumberValue(WeightTotal, Regression.FormatRSquared)
                    RowCells(4) = StringTable.ReadString(167297)
            End Select
            AutoReportModule.AppendValues(RowCells(1), 0, RowCells(2), 0, RowCells(3), 0, RowCells(4), 0, MainReport, "", 0)

            ' A single column is scaled here, since this row has four columns rather than six.
            AutoReportModule.ScaleColumnSpacing(2, 2.0F, MainReport)
            AutoReportModule.ApplyKeepTogetherLayout(MainReport, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
        End Sub

    End Class

End Namespace
