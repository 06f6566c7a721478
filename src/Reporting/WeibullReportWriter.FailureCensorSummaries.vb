' Writes two report tables for the current dataset group: a failure summary that ranks
' distributions by a survival-grid value, and a censoring summary of counts, percentages and time
' ranges for each censoring type. Both methods follow the same order: echo the label to the notes
' box, set the table title, apply ruler justifications, write the header row, append data rows,
' then apply the keep-together layout. They rely on shared class state (Dataset, GroupIndex,
' CurrentHeType, ValuePrecision) and reuse the class-level work arrays and counters (SortOrder,
' Ranks, RowValues, PointIndex, ItemCount) instead of locals.
Namespace Reporting

    Partial Friend NotInheritable Class WeibullReportWriter

        Private Sub WriteFailureSummary()
            Call StyleMapper.AppendLine(Panel.RichTextBox_Notes, Labels(15))
            ' A LastRow of 1 gives a bare title; otherwise the title is extended with the shape
            ' label for Dataset.Order and the current group name.
            If Dataset.LastRow = 1 Then
                Call AutoReportModule.SetReportTitleOnly(Labels(15), 0, CurrentHeType)
            Else
                Call AutoReportModule.SetReportTitleOnly(Labels(15) & StringTable.ReadString(938334) & ShapeLabels(Dataset.Order) & StringTable.ReadString(566560) & _groupNames(GroupIndex), 0, CurrentHeType)
            End If
            Call AutoReportModule.ApplyRulerJustifications(Rulers(6), CurrentHeType)
            Call AutoReportModule.Invoke(StringTable.ReadString(318360), 0, StringTable.ReadString(868466), 0, StringTable.ReadString(106504), 0, StringTable.ReadString(20495), 0, StringTable.ReadString(1052802), 0, CurrentHeType)
            With Dataset.Groups(Dataset.ColumnCount)
                ' Both arrays are 1-based, with slot 0 unused, and are sized for every column even
                ' though only the nonzero ones get filled.
                ReDim _sortKeys(ColumnsUsed)
                ReDim SortOrder(ColumnsUsed)
                PointIndex = 0
                ' Compacts the columns whose GroupSizes entry is nonzero into positions
                ' 1..PointIndex, so SortOrder maps each compact position back to its original
                ' column.
                For ItemCount = 1 To ColumnsUsed
                    If GroupSizes(ItemCount) <> 0 Then
                        PointIndex += 1
                        SortOrder(PointIndex) = ItemCount
                        ' Negating the key reverses the order the sorter produces for slot 0. With
                        ' slot-0 values 0.9, 0.5 and 0.7 in columns 1, 2 and 3, the keys -0.9,
                        ' -0.5 and -0.7 list column 1, then column 3, then column 2.
                        _sortKeys(PointIndex) = -SurvivalGrid(Dataset.ColumnCount, ItemCount, 0)
                    End If
                Next
                If PointIndex > 0 Then
                    ReDim Ranks(PointIndex)
                    Call ArraySorter.ArgSortDoubles(PointIndex, _sortKeys, Ranks)
                    For GroupCount = 1 To PointIndex
                        ' Ranks gives compact positions in sorted order, and SortOrder turns each
                        ' one back into the real column index that the grid and
                        ' GetDistributionName expect.
                        ItemCount = SortOrder(Ranks(GroupCount))
                        ' RowValues is re-dimensioned for each row, so no value from the previous
                        ' distribution carries over.
                        ReDim RowValues(5)
                        RowValues(1) = WeibullCalculator.GetDistributionName(ItemCount)
                        RowValues(2) = SurvivalGrid(Dataset.ColumnCount, ItemCount, 0)
                        ' Items 1 and 2 place grid slot 2 in the third column and slot 1 in the
                        ' fourth, while all other items use the reverse mapping. Changing one
                        ' branch changes what those columns mean for those items.
                        If ItemCount = 1 Or ItemCount = 2 Then
                            RowValues(3) = SurvivalGrid(Dataset.ColumnCount, ItemCount, 2)
                            RowValues(4) = SurvivalGrid(Dataset.ColumnCount, ItemCount, 1)
                        Else
                            RowValues(3) = SurvivalGrid(Dataset.ColumnCount, ItemCount, 1)
                            RowValues(4) = SurvivalGrid(Dataset.ColumnCount, ItemCount, 2)
                        End If
                        RowValues(5) = ListSamples.FormatNumberValue(SurvivalGrid(Dataset.ColumnCount, ItemCount, 4), Dataset.Footnote)
                        Call AutoReportModule.AppendValues(RowValues(1), 0, RowValues(2), ValuePrecision, RowValues(3), ValuePrecision, RowValues(4), ValuePrecision, RowValues(5), ValuePrecision, CurrentHeType, "", 0)
                    Next
                Else
                    ' When no column had a nonzero size, a single placeholder row is written so
                    ' the table still has a body.
                    Call AutoReportModule.AppendRow(CurrentHeType)
                    Call AutoReportModule.WriteRow3(StringTable.ReadString(1052821), 0, CurrentHeType, False, False, "", StringTable.ReadString(50523), 0)
                End If
            End With
            ' The same layout call closes WriteCensorSummary, so both tables are formatted alike.
            Call AutoReportModule.ApplyKeepTogetherLayout(CurrentHeType, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
        End Sub

        Private Sub WriteCensorSummary()
            Call StyleMapper.AppendLine(Panel.RichTextBox_Notes, Labels(88))
            If Dataset.LastRow = 1 Then
                Call AutoReportModule.SetReportTitleOnly(Labels(88), 0, CurrentHeType)
            Else
                Call AutoReportModule.SetReportTitleOnly(Labels(88) & StringTable.ReadString(938334) & ShapeLabels(Dataset.Order) & StringTable.ReadString(566560) & _groupNames(GroupIndex), 0, CurrentHeType)
            End If
            Call AutoReportModule.ApplyRulerJustifications(Rulers(8), CurrentHeType)
            Call AutoReportModule.Invoke(Labels(3), 0, CurrentHeType)
            Call AutoReportModule.Invoke(Labels(4), 0, StringTable.ReadString(145154), 0, Labels(5), 0, StringTable.ReadString(1016540), 0, Labels(6), 0, Labels(7), 0, CurrentHeType)
            With Dataset.Groups(GroupIndex)
                ' The percentage and time range appear only when this type has a positive count.
                ' That also keeps the total in the divisor above zero. Zero-count rows show just
                ' the label, row count and sum.
                If .SumFailCensorCount > 0 Then
                    ' The percentage is this type's sum divided by the sum over all four types.
                    ' Failures 30, right 10 and left/interval 0 give 75 for failures and 25 for
                    ' right-censored.
                    Call AutoReportModule.AppendValues(Labels(9), 0, .NumFailCensorRows, 0, .SumFailCensorCount, ValuePrecision, ListSamples.FormatNumberValue(100 * .SumFailCensorCount / (.SumLeftCensorCount + .SumIntCensorCount + .SumRightCensorCount + .SumFailCensorCount), ValueFormat2) & StringTable.ReadString(29421), ValuePrecision, .TMinFCensor, ValuePrecision, .TMaxFCensor, ValuePrecision, CurrentHeType, "", 0)
                Else
                    Call AutoReportModule.AppendValues(Labels(9), 0, .NumFailCensorRows, 0, .SumFailCensorCount, ValuePrecision, CurrentHeType, "", 0)
                End If
                If .SumRightCensorCount > 0 Then
                    Call AutoReportModule.AppendValues(Labels(17), 0, .NumRightCensorRows, ValuePrecision, .SumRightCensorCount, ValuePrecision, ListSamples.FormatNumberValue(100 * .SumRightCensorCount / (.SumLeftCensorCount + .SumIntCensorCount + .SumRightCensorCount + .SumFailCensorCount), ValueFormat2) & StringTable.ReadString(29421), ValuePrecision, .TMinRCensor, ValuePrecision, .TMaxRCensor, ValuePrecision, CurrentHeType, "", 0)
                Else
                    Call AutoReportModule.AppendValues(Labels(17), 0, .NumRightCensorRows, ValuePrecision, .SumRightCensorCount, ValuePrecision, CurrentHeType, "", 0)
                End If
                If .SumLeftCensorCount > 0 Then
                    Call AutoReportModule.AppendValues(Labels(18), 0, .NumLeftCensorRows, ValuePrecision, .SumLeftCensorCount, ValuePrecision, ListSamples.FormatNumberValue(100 * .SumLeftCensorCount / (.SumLeftCensorCount + .SumIntCensorCount + .SumRightCensorCount + .SumFailCensorCount), ValueFormat2) & StringTable.ReadString(29421), ValuePrecision, .TMinLCensor, ValuePrecision, .TMaxLCensor, ValuePrecision, CurrentHeType, "", 0)
                Else
                    Call AutoReportModule.AppendValues(Labels(18), 0, .NumLeftCensorRows, ValuePrecision, .SumLeftCensorCount, ValuePrecision, CurrentHeType, "", 0)
                End If
                If .SumIntCensorCount > 0 Then
                    Call AutoReportModule.AppendValues(Labels(19), 0, .NumIntCensorRows, ValuePrecision, .SumIntCensorCount, ValuePrecision, ListSamples.FormatNumberValue(100 * .SumIntCensorCount / (.SumLeftCensorCount + .SumIntCensorCount + .SumRightCensorCount + .SumFailCensorCount), ValueFormat2) & StringTable.ReadString(29421), ValuePrecision, .TMinICensor, ValuePrecision, .TMaxICensor, ValuePrecision, CurrentHeType, "", 0)
                Else
                    Call AutoReportModule.AppendValues(Labels(19), 0, .NumIntCensorRows, ValuePrecision, .SumIntCensorCount, ValuePrecision, CurrentHeType, "", 0)
                End If
                ' The total row adds the row counts and sums of the four types, shows a fixed 100
                ' percent, and uses the group's overall TMin and TMax.
                Call AutoReportModule.AppendValues(Labels(11), 0, .NumFailCensorRows + .NumRightCensorRows + .NumLeftCensorRows + .NumIntCensorRows, 0, .SumLeftCensorCount + .SumIntCensorCount + .SumRightCensorCount + .SumFailCensorCount, ValuePrecision, ListSamples.FormatNumberValue(100, ValueFormat2) & StringTable.ReadString(29421), ValuePrecision, .TMin, ValuePrecision, .TMax, ValuePrecision, CurrentHeType, "", 0)
            End With
            Call AutoReportModule.ApplyKeepTogetherLayout(CurrentHeType, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
        End Sub

    End Class

End Namespace
