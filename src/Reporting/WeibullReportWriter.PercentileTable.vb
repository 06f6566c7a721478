' Builds a percentile table from one fitted group. For each prediction probability it turns the
' probability into a reduced variate, maps it through the fitted line to a response value, and
' computes a central estimate with lower and upper bounds from the coefficients B and covariance
' matrix Vc. Results are back-transformed according to Dataset.FirstRow and written as five-column
' rows under a header that is emitted once per call. They can also be stored as chart data items 7
' to 12. Loop counters and working values are class fields, so they keep their last values after
' the call; SeriesIndex is never reset here.
Imports ZENDEZO

Namespace Reporting
    Partial Friend NotInheritable Class WeibullReportWriter

#Region "Declarations"

#End Region

#Region "Report Statistics Sub"
        ''' <summary>
        ''' Writes the header lazily before the first row, then one row per point from 1 to
        ''' Dataset.DegreesOfFreedom, then applies a keep-together layout to the whole block.
        ''' </summary>
        Private Sub WriteReport3()
            ' Zero means no header has been written yet in this call, which the row loop uses to
            ' emit the header exactly once.
            Me.HeaderRowCount = 0
            Dim itemIndex As Integer
            ' Every fitted value below comes from the group stored at index Dataset.ColumnCount.
            With Dataset.Groups(Dataset.ColumnCount)
                Me.SampleCount = .wMLE.M
                ' With a parameter count of zero there is no fit to report, so the call returns
                ' before the note or any output is written.
                If Me.SampleCount = 0 Then Exit Sub
                StyleMapper.AppendLine(Panel.RichTextBox_Notes, Labels(86))
                ' Only indexes 1 and 2 are assigned later, so XVector(3) stays zero from this
                ' ReDim and a third parameter adds nothing to the quadratic form.
                ReDim XVector(3)
                For Me.PointIndex = 1 To Dataset.DegreesOfFreedom
                    ReDim RowValues(5)
                    ' FirstRow picks the transform that turns the probability into a reduced
                    ' variate: ExtremeValueQuantile, Logit or NormalQuantile.
                    Select Case Dataset.FirstRow
                        Case 4, 8
                            Me.ReducedValue = DistributionFunctions.ExtremeValueQuantile(Dataset.Predictions(Me.PointIndex))
                            ' Each guard leaves the previous value of InverseShape or LogScale in
                            ' place when the parameter is zero, instead of dividing by zero or
                            ' taking the log of zero.
                            If .wPP.Shape.Value <> 0 Then Me.InverseShape = 1 / .wPP.Shape.Value
                            If .wPP.Scale.Value <> 0 Then Me.LogScale = Math.Log(Math.Abs(.wPP.Scale.Value))
                        Case 5
                            Me.ReducedValue = DistributionFunctions.ExtremeValueQuantile(Dataset.Predictions(Me.PointIndex))
                            ' In these cases the Shape value is used directly as the additive term
                            ' and the Scale value as the multiplier on the reduced variate.
                            Me.LogScale = .wPP.Shape.Value
                            Me.InverseShape = .wPP.Scale.Value
                        Case 6, 7
                            Me.ReducedValue = DistributionFunctions.Logit(Dataset.Predictions(Me.PointIndex))
                            Me.LogScale = .wPP.Shape.Value
                            Me.InverseShape = .wPP.Scale.Value
                        Case 1, 2, 3
                            Me.ReducedValue = DistributionFunctions.NormalQuantile(Dataset.Predictions(Me.PointIndex))
                            Me.LogScale = .wPP.Shape.Value
                            Me.InverseShape = .wPP.Scale.Value
                    End Select
                    Me.LinearPredictor = Me.LogScale + Me.ReducedValue * Me.InverseShape
                    ' Rank8 chooses how the linear predictor becomes a response: 0 keeps it
                    ' linear, 1 applies exp and any other value applies a power of ten. The
                    ' threshold is then added in every case.
                    Select Case Dataset.Rank8
                        Case 0
                            Me.ResponseValue = Me.LinearPredictor + .wPP.Threshold.Value
                        Case 1
                            Me.ResponseValue = Math.Exp(Me.LinearPredictor) + .wPP.Threshold.Value
                        Case Else
                            Me.ResponseValue = (10 ^ Me.LinearPredictor) + .wPP.Threshold.Value
                    End Select
                    Me.XVector(1) = 1
                    Me.QuadraticForm = 0
                    Me.XVector(2) = Me.ReducedValue
                    ' Computes x'·Vc·x with x = (1, z, 0). For example, with M = 2 and z = 2 the
                    ' sum is Vc(1,1) + 2·Vc(1,2) + 2·Vc(2,1) + 4·Vc(2,2).
                    For Me.Precision = 1 To Me.SampleCount
                        For Me.ColumnIndex = 1 To Me.SampleCount
                            Me.QuadraticForm = Me.QuadraticForm + Me.XVector(Me.Precision) * Me.XVector(Me.ColumnIndex) * .wMLE.Vc(Me.Precision, Me.ColumnIndex)
                        Next
                    Next
                    ' Abs keeps the square root defined if rounding makes the form slightly
                    ' negative; the result serves as the standard error of the estimate.
                    Me.QuadraticForm = Math.Sqrt(Math.Abs(Me.QuadraticForm))
                    ' The central estimate comes from the B coefficients, not from the
                    ' probability-plot parameters used for ResponseValue, so the two columns can
                    ' differ.
                    Me.MidEstimate = .wMLE.B(1, 1) + Me.ReducedValue * .wMLE.B(1, 2)
                    ' For example, a mid value of 1, a form of 0.5 and a ConfidenceZ of 2 give
                    ' bounds of 0 and 2 on the transformed scale.
                    Me.LowerBound = Me.MidEstimate - Me.ConfidenceZ * Me.QuadraticForm
                    Me.UpperBound = Me.MidEstimate + Me.ConfidenceZ * Me.QuadraticForm
                    ' Back-transforms the mid value and the bounds. Even cases take exp, case 1
                    ' takes a power of ten, and cases 3, 5 and 7 stay linear; the threshold is
                    ' added each time.
                    Select Case Dataset.FirstRow
                        Case 2, 4, 6, 8
                            ' The cutoff of 300 stops exp or 10^ from overflowing. Values at or
                            ' above it get the sentinel -1.7E+308 instead.
                            If Me.MidEstimate < 300 Then
                                ' Continuing the example with case 2, exp gives a mid value of
                                ' about 2.718 and bounds of 1 and about 7.389, before the
                                ' threshold is added.
                                Me.MidEstimate = Math.Exp(Me.MidEstimate) + .wMLE.Threshold.Value
                            Else
                                Me.MidEstimate = -1.7E+308
                            End If
                            If Me.LowerBound < 300 Then
                                Me.LowerBound = Math.Exp(Me.LowerBound) + .wMLE.Threshold.Value
                            Else
                                Me.LowerBound = -1.7E+308
                            End If
                            If Me.UpperBound < 300 Then
                                Me.UpperBound = Math.Exp(Me.UpperBound) + .wMLE.Threshold.Value
                            Else
                                Me.UpperBound = -1.7E+308
                            End If
                        Case 1
                            If Me.MidEstimate < 300 Then
                                Me.MidEstimate = (10 ^ Me.MidEstimate) + .wMLE.Threshold.Value
                            Else
                                Me.MidEstimate = -1.7E+308
                            End If
                            If Me.LowerBound < 300 Then
                                Me.LowerBound = (10 ^ Me.LowerBound) + .wMLE.Threshold.Value
                            Else
                                Me.LowerBound = -1.7E+308
                            End If
                            If Me.UpperBound < 300 Then
                                Me.UpperBound = (10 ^ Me.UpperBound) + .wMLE.Threshold.Value
                            Else
                                Me.UpperBound = -1.7E+308
                            End If
                        Case 3, 5, 7
                            Me.MidEstimate = Me.MidEstimate + .wMLE.Threshold.Value
                            Me.LowerBound = Me.LowerBound + .wMLE.Threshold.Value
                            Me.UpperBound = Me.UpperBound + .wMLE.Threshold.Value
                    End Select
                    If Me.WriteEnabled Then
                        If Me.HeaderRowCount = 0 Then
                            ' With LastRow = 1 the title has no group suffix. Otherwise the shape
                            ' label for Dataset.Order and the name of the current group are
                            ' appended.
                            If Dataset.LastRow = 1 Then
                                Me.HeaderText = WeibullCalculator.GetDistributionName(Dataset.FirstRow) + StringTable.ReadString(50523) + Labels(86)
                            Else
                                Me.HeaderText = WeibullCalculator.GetDistributionName(Dataset.FirstRow) + StringTable.ReadString(50523) + Labels(86) + StringTable.ReadString(938334) + ShapeLabels(Dataset.Order) + StringTable.ReadString(566560) + _groupNames(GroupIndex)
                            End If
                            AutoReportModule.SetReportTitleOnly(Me.HeaderText, 0, Me.CurrentHeType)
                            ' The numeric threshold is tested as a Boolean, so the threshold line
                            ' appears only when the threshold is nonzero.
                            If .wMLE.Threshold.Value Then
                                AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1052613) & .wMLE.Threshold.Value, 0, CurrentHeType, 3)
                            End If
                            Me.HeaderText = ""
                            AutoReportModule.ApplyRulerJustifications(Rulers(9), Me.CurrentHeType)
                            ' Each column heading gets four title lines. FillTitleWords fills one
                            ' array per column, and indexes 1 to 4 are read afterwards.
                            Me.FailureCount = 4
                            ReDim FirstColumn(Me.FailureCount)
                            ReDim SecondColumn(Me.FailureCount)
                            ReDim ThirdColumn(Me.FailureCount)
                            ReDim FourthColumn(Me.FailureCount)
                            ReDim ValuesColumnC(Me.FailureCount)
                            Call WeibullCalculator.FillTitleWords(1, StringTable.ReadString(383095), "", Me.DistTitle, FirstColumn)
                            Call WeibullCalculator.FillTitleWords(3, StringTable.ReadString(1052638), StringTable.ReadString(905254), Me.DistTitle, SecondColumn)
                            Call WeibullCalculator.FillTitleWords(3, StringTable.ReadString(1052657), StringTable.ReadString(905254), Me.DistTitle, ThirdColumn)
                            Call WeibullCalculator.FillTitleWords(3, Me.ReportPrefix & StringTable.ReadString(938485), StringTable.ReadString(1052674), Me.DistTitle, FourthColumn)
                            Call WeibullCalculator.FillTitleWords(3, Me.ReportPrefix & StringTable.ReadString(938500), StringTable.ReadString(1052674), Me.DistTitle, ValuesColumnC)
                            For Me.LineIndex = 1 To Me.FailureCount
                                ' A heading line is sent only if at least one of the five columns
                                ' has text on it, so all-blank lines are skipped.
                                If Len(FirstColumn(Me.LineIndex) & SecondColumn(Me.LineIndex) & ThirdColumn(Me.LineIndex) & FourthColumn(Me.LineIndex) & ValuesColumnC(Me.LineIndex)) > 0 Then AutoReportModule.Invoke(FirstColumn(Me.LineIndex), 0, SecondColumn(Me.LineIndex), 0, ThirdColumn(Me.LineIndex), 0, FourthColumn(Me.LineIndex), 0, ValuesColumnC(Me.LineIndex), 0, Me.CurrentHeType)
                            Next
                            ' Setting the count from the sheet's anchored value makes it nonzero
                            ' after the header, so later points skip this block. The increment
                            ' below keeps it growing row by row.
                            Me.HeaderRowCount = GlobalSettings.CurrentSheetFormat.Anchored
                        End If
                        ' The probability is scaled by 100 to show a percentage. The other four
                        ' columns share Dataset.Footnote as their number format.
                        RowValues(1) = ListSamples.FormatNumberValue(Dataset.Predictions(Me.PointIndex) * 100, Me.ValueFormat2)
                        RowValues(2) = ListSamples.FormatNumberValue(Me.ResponseValue, Dataset.Footnote)
                        RowValues(3) = ListSamples.FormatNumberValue(Me.MidEstimate, Dataset.Footnote)
                        RowValues(4) = ListSamples.FormatNumberValue(Me.LowerBound, Dataset.Footnote)
                        RowValues(5) = ListSamples.FormatNumberValue(Me.UpperBound, Dataset.Footnote)
                        Call AutoReportModule.AppendValues(RowValues(1), Me.ValuePrecision, RowValues(2), Me.ValuePrecision, RowValues(3), Me.ValuePrecision, RowValues(4), Me.ValuePrecision, RowValues(5), Me.ValuePrecision, Me.CurrentHeType, "", 0)
                        Me.HeaderRowCount = Me.HeaderRowCount + 1
                    End If
                    ' Each point advances SeriesIndex, even when storage is inactive, so chart
                    ' slots stay aligned with the points.
                    If Me.ChartRequested > 0 Then
                        Me.SeriesIndex = Me.SeriesIndex + 1
                        If GlobalSettings.CurrentProcDataStorage.Active Then
                            ' Items 7 to 12 hold, in order: percentage, group cell value,
                            ' response, mid estimate, lower bound and upper bound. Each is stored
                            ' only if it is active.
                            For itemIndex = 7 To 12
                                If GlobalSettings.CurrentProcDataStorage.ItemIsActive(itemIndex) Then
                                    Select Case itemIndex
                                        Case 7
                                            ProcDataHelpers.StoreDouble(Dataset.Predictions(Me.PointIndex) * 100, Me.SeriesIndex, itemIndex, 0)
                                        Case 8
                                            ProcDataHelpers.StoreValue(CellValues(GroupIndex), Me.SeriesIndex, itemIndex, 0)
                                        Case 9
                                            ProcDataHelpers.StoreDouble(Me.ResponseValue, Me.SeriesIndex, itemIndex, 0)
                                        Case 10
                                            ProcDataHelpers.StoreDouble(Me.MidEstimate, Me.SeriesIndex, itemIndex, 0)
                                        Case 11
                                            ProcDataHelpers.StoreDouble(Me.LowerBound, Me.SeriesIndex, itemIndex, 0)
                                        Case 12
                                            ProcDataHelpers.StoreDouble(Me.UpperBound, Me.SeriesIndex, itemIndex, 0)
                                    End Select
                                End If
                            Next
                        End If
                    End If
                Next
                ' Runs once after the loop so that the header and all rows are laid out as a
                ' single block.
                Call AutoReportModule.ApplyKeepTogetherLayout(Me.CurrentHeType, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
            End With
        End Sub

#End Region

    End Class
End Namespace
