' Builds a group's Weibull confidence-limit section. For each iteration point it takes the value
' in row 0 of DataMatrix, computes limits for it, and formats the results into RowValues. When
' ShowDetails is set, it writes a table whose heading and column titles are emitted just before
' the first printed row. When EndColumn is set, it also stores each point's raw limits through
' ProcDataHelpers. The group used is the one at index Dataset.ColumnCount, and the layout call at
' the end runs once, after all points.
Namespace Reporting
Partial Friend NotInheritable Class WeibullReportWriter

    '  Variables used by weibull
    Private RowValues As Object()

    Private Sub BuildReport()

        Dim itemIndex As Integer
        ' HeaderRowCount also acts as the flag that the heading has not been printed yet, so
        ' zeroing it makes the first printed row emit the heading.
        HeaderRowCount = 0
        GroupIndex = Dataset.ColumnCount

        SampleCount = Dataset.Groups(GroupIndex).wMLE.M
        ' A zero count exits before the section header, so a group with no samples produces no
        ' output and stores nothing.
        If SampleCount = 0 Then Exit Sub


        '  Section header
        StyleMapper.AppendLine(Panel.RichTextBox_Notes, Labels(82))

        For PointIndex = 1 To Dataset.Iterations
            ReDim RowValues(5)
            CurrentValue = DataMatrix(0, PointIndex)
            RowValues(1) = ListSamples.FormatNumberValue(DataMatrix(0, PointIndex), Dataset.Footnote)
            ' When the scale's magnitude is effectively zero, the limits are not computed and all
            ' three results get the -1.7E+308 marker instead.
            If Math.Abs(Dataset.Groups(GroupIndex).wMLE.Scale.Value) > 0.000000000000000000000000000001 Then
                ' SecondValue, FirstValue and Offset are read below as this call's results for
                ' CurrentValue at ConfidenceZ.
                WeibullCalculator.ComputeConfidenceLimits(CurrentValue, ConfidenceZ, Dataset, SecondValue, FirstValue, Offset)

                ' A FirstValue equal to the marker means nothing is formatted or printed for this
                ' point, but the marker values are still stored below if EndColumn is set.
                If FirstValue <> -1.7E+308 Then
                    '  Print results for this case
                    RowValues(2) = ListSamples.FormatNumberValue(FirstValue, ValueFormat)
                    RowValues(3) = ListSamples.FormatNumberValue(SecondValue, ValueFormat)
                    RowValues(4) = ListSamples.FormatNumberValue(Offset, ValueFormat)

                    If ShowDetails Then
                        'print header if this is the first case printed
                        If HeaderRowCount = 0 Then
                            HeaderText = Labels(82)
                            ' When LastRow is 1, the heading omits the shape label and group name;
                            ' otherwise both are appended after the label text.
                            If Dataset.LastRow = 1 Then
                                HeaderText = WeibullCalculator.GetDistributionName(Dataset.FirstRow) + StringTable.ReadString(50523) + HeaderText
                            Else
                                HeaderText = WeibullCalculator.GetDistributionName(Dataset.FirstRow) + StringTable.ReadString(50523) + HeaderText + StringTable.ReadString(938334) + ShapeLabels(Dataset.Order) + StringTable.ReadString(566560) + _groupNames(GroupIndex)
                            End If
                            AutoReportModule.SetReportTitleOnly(HeaderText, 0, CurrentHeType)

                            ' The threshold line is printed only when the threshold is nonzero.
                            If Dataset.Groups(GroupIndex).wMLE.Threshold.Value <> 0 Then AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1052613) & Dataset.Groups(GroupIndex).wMLE.Threshold.Value, 0, CurrentHeType, 3)

                            HeaderText = ""
                            AutoReportModule.ApplyRulerJustifications(Rulers(9), CurrentHeType)
                            FailureCount = 4
                            ' With FailureCount set to 4, each column array gets indexes 0 to 4,
                            ' and the loop below uses only indexes 1 to 4 as title lines.
                            ReDim FirstColumn(FailureCount)
                            ReDim SecondColumn(FailureCount)
                            ReDim ThirdColumn(FailureCount)
                            ReDim FourthColumn(FailureCount)
                            WeibullCalculator.FillTitleWords(0, "", "", DistTitle, FirstColumn)
                            WeibullCalculator.FillTitleWords(0, WeibullCalculator.GetDistributionName(Dataset.FirstRow), "", LegendTitle, SecondColumn)
                            WeibullCalculator.FillTitleWords(3, ReportPrefix + StringTable.ReadString(938485), StringTable.ReadString(1052674), LegendTitle, ThirdColumn)
                            WeibullCalculator.FillTitleWords(3, ReportPrefix + StringTable.ReadString(938500), StringTable.ReadString(1052674), LegendTitle, FourthColumn)
                            For LineIndex = 1 To FailureCount
                                ' A title line is skipped when all four of its column cells are
                                ' empty, so no blank heading rows are written.
                                If Len(FirstColumn(LineIndex) & SecondColumn(LineIndex) & ThirdColumn(LineIndex) & FourthColumn(LineIndex)) > 0 Then AutoReportModule.Invoke(FirstColumn(LineIndex), 0, SecondColumn(LineIndex), 0, ThirdColumn(LineIndex), 0, FourthColumn(LineIndex), 0, CurrentHeType)
                            Next
                            ' After the heading, the row count continues from the sheet format's
                            ' Anchored value and grows by one per printed row.
                            HeaderRowCount = GlobalSettings.CurrentSheetFormat.Anchored

                        End If

                        '  Print results line
                        AutoReportModule.AppendValues(RowValues(1), ValuePrecision, RowValues(2), ValuePrecision, RowValues(3), ValuePrecision, RowValues(4), ValuePrecision, CurrentHeType, "", 0)
                        HeaderRowCount = HeaderRowCount + 1
                    End If
                End If
            Else
                SecondValue = -1.7E+308
                FirstValue = -1.7E+308
                Offset = -1.7E+308
            End If

            '  If a plot is to be drawn, save results for later
            If EndColumn Then
                ' PointCounter is not reset in this method, so storage indexes continue from its
                ' value on entry.
                PointCounter = PointCounter + 1
                If GlobalSettings.CurrentProcDataStorage.Active Then
                    ' Items 26, 27 and 28 receive FirstValue, SecondValue and Offset, and each is
                    ' stored only when that item is active.
                    For itemIndex = 26 To 28
                        If GlobalSettings.CurrentProcDataStorage.ItemIsActive(itemIndex) Then
                            Select Case itemIndex
                                Case 26 : ProcDataHelpers.StoreDouble(FirstValue, PointCounter, itemIndex, 0)
                                Case 27 : ProcDataHelpers.StoreDouble(SecondValue, PointCounter, itemIndex, 0)
                                Case 28 : ProcDataHelpers.StoreDouble(Offset, PointCounter, itemIndex, 0)
                            End Select
                        End If
                    Next
                End If
            End If

        Next PointIndex

        '  Print report
        AutoReportModule.ApplyKeepTogetherLayout(CurrentHeType, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double, 1.0!, 0.25!, 0.5!, 1, 0.5!, 0.5!, 0.5!, 0.5!, 0.25!, 0.25!, 0.25!, 0.5!, 0.5!)

    End Sub

End Class
End Namespace
