' Builds a four-block table of per-group scores in the shared Report, after posting a note to the
' panel. Each pass of the outer loop is one block. A block walks every group from 1 to GroupCount
' and writes one row per group: the group number, two labels, that group's value from one of four
' per-group arrays scaled by 100, the running total of that array, and the ratio of the weighted
' score to the column total. The column headings are written once, ahead of the first row, and
' AppendRow closes each block. A footer and a keep-together layout finish the report, so
' GroupCount and the four arrays must be filled before this runs.
Option Strict Off
Option Explicit On

Imports System.Math
Imports VB = Microsoft.VisualBasic


Namespace Reporting

    Partial Friend NotInheritable Class FactorAnalysis

        Private Sub PrintScores()

            With Panel
                ' The note goes to the panel's notes box, not into the Report table, and is posted
                ' before any table output.
                Call StyleMapper.AppendLine(.RichTextBox_Notes, MessageTable(2))
            End With

            ' HeaderWritten is reset here and set only once below, so the heading lines appear
            ' once for the whole table rather than once per block. If GroupCount is zero, no
            ' headings or rows are written, but the four AppendRow calls still run.
            HeaderWritten = 0
            ' ColumnCursor chooses the array each block prints: 1 is ColumnTotals, 2 is
            ' WeightedScores, 3 is ScaledValues, and any other value, here 4, is ColumnNorms.
            ColumnCursor = 1

            Do
                ' The totals restart for each block, so the fifth cell is a cumulative sum within
                ' the block only. All four are accumulated on every pass, even though each pass
                ' prints just one of them.
                ItemTotal = 0
                SquareTotal = 0
                WeightTotal = 0
                ValueTotal = 0

                For RowCursor = 1 To GroupCount

                    'Report the column labels if necessary.

                    If HeaderWritten = 0 Then
                        ' Cancellation is polled only here, once before the headings, and not for
                        ' each row.
                        Call ChartHelpers.PollForCancel()
                        Call AutoReportModule.SetReportTitleOnly(MessageTable(35), 0, Report)
                        Call AutoReportModule.ApplyRulerJustifications(Rulers(2), Report)
                        ' Each Invoke writes one heading line of six cells, and the three lines
                        ' stack into column titles. Their cell order must match the six values
                        ' appended per row.
                        Call AutoReportModule.Invoke(MessageTable(39), 0,
                                                     MessageTable(42), 0,
                                                     MessageTable(38), 0,
                                                     MessageTable(36), 0,
                                                     MessageTable(46), 0,
                                                     MessageTable(39), 0,
                                                     Report)
                        Call AutoReportModule.Invoke(MessageTable(40), 0,
                                                     MessageTable(43), 0,
                                                     MessageTable(49), 0,
                                                     MessageTable(37), 0,
                                                     MessageTable(37), 0,
                                                     MessageTable(48), 0,
                                                     Report)
                        Call AutoReportModule.Invoke(MessageTable(41), 0,
                                                     MessageTable(44), 0,
                                                     MessageTable(45), 0,
                                                     MessageTable(38), 0,
                                                     MessageTable(38), 0,
                                                     MessageTable(47), 0,
                                                     Report)
                        HeaderWritten = 1
                    End If

                    ' ReDim clears the previous row's values. Slots 1 to 6 are filled, and slot 0
                    ' is left unused.
                    ReDim FormatArgs(6)

                    RowTotal = ColumnTotals(RowCursor)
                    Difference = WeightedScores(RowCursor)
                    ' The ratio is the weighted score over the column total, so 0.2 over 0.4 gives
                    ' 0.5. A zero or negative total falls back to 1 instead of dividing. The ratio
                    ' does not depend on ColumnCursor, so every block repeats it.
                    If RowTotal > 0 Then
                        ScaleRatio = Difference / RowTotal
                    Else
                        ScaleRatio = 1
                    End If
                    ValueSum = ColumnNorms(RowCursor)
                    DifferenceB = ScaledValues(RowCursor)

                    ' Example: with ColumnTotals of 0.3 and 0.5, block 1 prints 30 then 50 in the
                    ' fourth cell, and 30 then 80 in the fifth.
                    WeightTotal = WeightTotal + RowTotal
                    ItemTotal = ItemTotal + Difference
                    ValueTotal = ValueTotal + ValueSum
                    SquareTotal = SquareTotal + DifferenceB

                    ' Each block uses a different label pair: prefix and prefix, prefix and
                    ' suffix, suffix and prefix, then suffix and suffix.
                    Select Case ColumnCursor
                        Case 1
                            FormatArgs(1) = RowCursor
                            FormatArgs(2) = LabelPrefix
                            FormatArgs(3) = LabelPrefix
                            ' Values are multiplied by 100 before formatting, so 0.25 prints as
                            ' 25. The first three cells are passed precision 0, and the three
                            ' numeric cells use ValuePrecision.
                            FormatArgs(4) = ListSamples.FormatNumberValue(100 * RowTotal,
                                                     StringTable.ReadString(946159))
                            FormatArgs(5) = ListSamples.FormatNumberValue(100 * WeightTotal,
                                                     StringTable.ReadString(946159))
                            ' The ratio is not multiplied by 100, and it is read with a different
                            ' format string from the two scaled cells.
                            FormatArgs(6) = ListSamples.FormatNumberValue(ScaleRatio,
                                                     StringTable.ReadString(935199))
                            Call AutoReportModule.AppendValues(FormatArgs(1), 0,
                                            FormatArgs(2), 0,
                                            FormatArgs(3), 0,
                                            FormatArgs(4), ValuePrecision,
                                            FormatArgs(5), ValuePrecision,
                                            FormatArgs(6), ValuePrecision,
                                            Report, "", 0)
                        Case 2
                            FormatArgs(1) = RowCursor
                            FormatArgs(2) = LabelPrefix
                            FormatArgs(3) = LabelSuffix
                            FormatArgs(4) = ListSamples.FormatNumberValue(100 * Difference,
                                                     StringTable.ReadString(946159))
                            FormatArgs(5) = ListSamples.FormatNumberValue(100 * ItemTotal,
                                                     StringTable.ReadString(946159))
                            FormatArgs(6) = ListSamples.FormatNumberValue(ScaleRatio,
                                                     StringTable.ReadString(935199))
                            Call AutoReportModule.AppendValues(FormatArgs(1), 0,
                                            FormatArgs(2), 0,
                                            FormatArgs(3), 0,
                                            FormatArgs(4), ValuePrecision,
                                            FormatArgs(5), ValuePrecision,
                                            FormatArgs(6), ValuePrecision,
                                            Report, "", 0)
                        Case 3
                            FormatArgs(1) = RowCursor
                            FormatArgs(2) = LabelSuffix
                            FormatArgs(3) = LabelPrefix
                            FormatArgs(4) = ListSamples.FormatNumberValue(100 * DifferenceB,
                                                     StringTable.ReadString(946159))
                            FormatArgs(5) = ListSamples.FormatNumberValue(100 * SquareTotal,
                                                     StringTable.ReadString(946159))
                            FormatArgs(6) = ListSamples.FormatNumberValue(ScaleRatio,
                                                     StringTable.ReadString(935199))
                            Call AutoReportModule.AppendValues(FormatArgs(1), 0,
                                            FormatArgs(2), 0,
                                            FormatArgs(3), 0,
                                            FormatArgs(4), ValuePrecision,
                                            FormatArgs(5), ValuePrecision,
                                            FormatArgs(6), ValuePrecision,
                                            Report, "", 0)
                        ' Case Else is reached only on pass 4, the last value the loop condition
                        ' allows.
                        Case Else
                            FormatArgs(1) = RowCursor
                            FormatArgs(2) = LabelSuffix
                            FormatArgs(3) = LabelSuffix
                            FormatArgs(4) = ListSamples.FormatNumberValue(100 * ValueSum,
                                                     StringTable.ReadString(946159))
                            FormatArgs(5) = ListSamples.FormatNumberValue(100 * ValueTotal,
                                                     StringTable.ReadString(946159))
                            FormatArgs(6) = ListSamples.FormatNumberValue(ScaleRatio,
                                                     StringTable.ReadString(935199))
                            Call AutoReportModule.AppendValues(FormatArgs(1), 0,
                                            FormatArgs(2), 0,
                                            FormatArgs(3), 0,
                                            FormatArgs(4), ValuePrecision,
                                            FormatArgs(5), ValuePrecision,
                                            FormatArgs(6), ValuePrecision,
                                            Report, "", 0)

                    End Select

                Next RowCursor
                ' AppendRow runs once per block, after all of that block's group rows.
                Call AutoReportModule.AppendRow(Report)

                ColumnCursor = ColumnCursor + 1

            Loop While ColumnCursor <= 4

            ' The footer follows all four blocks. The layout call comes last so that it covers the
            ' finished table and footer.
            Call WriteFooter(0)

            Call AutoReportModule.ApplyKeepTogetherLayout(Report, MatrixPrintHelpers.Defaults.Left, True, "", "",
                            AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double,
                            1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)

        End Sub

    End Class

End Namespace
