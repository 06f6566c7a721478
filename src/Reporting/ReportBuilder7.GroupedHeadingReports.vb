' Writes two tables into the shared _reportBuffer: one row for each pair of groups, and one row
' for each group. Both methods follow the same order. On the first row only, they set a title, a
' tab ruler and header lines. They then append formatted rows, add footer notes when ShowNotes is
' nonzero, and finally call ApplyKeepTogetherLayout on the buffer. They share _firstPass,
' _rowValues, _rulers(2) and _padding.
Namespace Reporting

    Partial Friend NotInheritable Class ReportBuilder7

        Private Sub WriteGroupedReport()

            ' Resetting the flag makes the header block below print once for this table. Without
            ' the reset, an earlier call that left it at 0 would leave this table with no header.
            _firstPass = 1
            PairCount = 0

            ' The nested loops visit each unordered pair with OuterGroup < InnerGroup. NumGroups =
            ' 4 gives (1,2), (1,3), (1,4), (2,3), (2,4), (3,4), so PairCount ends at 6. With fewer
            ' than two groups, neither a row nor the header is written, because the header is
            ' written inside the loop.
            For OuterGroup = 1 To _settings.NumGroups - 1
                For InnerGroup = OuterGroup + 1 To _settings.NumGroups

                    PairCount = PairCount + 1

                    If _firstPass = 1 Then
                        AutoReportModule.SetReportTitleOnly(StringTable.ReadString(967339), 0, _reportBuffer)
                        ' The eight tab stops are set and applied to the buffer before the header
                        ' lines, so headers and rows line up on the same stops.
                        AutoReportModule.SetEightTabs(_rulers(2), 8, 0.5, 1.7, 3.4, 4.3, 5, 5.2, 6.1, 6.8, 0, 0, 1, 1, 1, 1, 1, 1)
                        AutoReportModule.ApplyRulerJustifications(_rulers(2), _reportBuffer)
                        AutoReportModule.Invoke(StringTable.ReadString(488219), 0, StringTable.ReadString(834007), 0, StringTable.ReadString(203780), 0, "", 0, StringTable.ReadString(825929), 0, _reportBuffer)
                        AutoReportModule.Invoke(StringTable.ReadString(294197), 0, StringTable.ReadString(294197), 0, StringTable.ReadString(847827), 0, StringTable.ReadString(190554), 0, StringTable.ReadString(825938), 0, _reportBuffer)
                        _firstPass = 0
                    End If

                    ' ReDim without Preserve clears the array on each row, so no earlier value
                    ' carries into unused slots. Slot 0 is never filled, and this table fills only
                    ' slots 1 to 5.
                    ReDim _rowValues(8)
                    _rowValues(1) = GroupRecords(OuterGroup).Labels(1)
                    _rowValues(2) = GroupRecords(InnerGroup).Labels(1)
                    ' Only Cells entries whose first index is less than the second are read.
                    _rowValues(3) = ListSamples.FormatNumberValue(Cells(OuterGroup, InnerGroup).Pooled, _probFormat)
                    _rowValues(4) = ListSamples.FormatNumberValue(Cells(OuterGroup, InnerGroup).Observed, _probFormat)
                    _rowValues(5) = ListSamples.FormatNumberValue(Cells(OuterGroup, InnerGroup).Deviation, _probFormat)

                    AutoReportModule.AppendValues(_rowValues(1), _padding, _rowValues(2), _padding, _rowValues(3), _padding, _rowValues(4), _padding, _rowValues(5), _padding, _reportBuffer, "", 0)

                Next
            Next

            ' Footer notes follow all rows. ApplyKeepTogetherLayout runs last, whether or not
            ' notes were added.
            If _settings.ShowNotes <> 0 Then
                AutoReportModule.AddFooterText(StringTable.ReadString(17883), 0, _reportBuffer, 0)
                AutoReportModule.AddFooterText(StringTable.ReadString(967396), 0, _reportBuffer, 0)
                AutoReportModule.AddFooterText(StringTable.ReadString(967534), 0, _reportBuffer, 0)
                AutoReportModule.AddFooterText(StringTable.ReadString(967635), 0, _reportBuffer, 0)
            End If

            AutoReportModule.ApplyKeepTogetherLayout(_reportBuffer, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)

        End Sub

        Private Sub WriteHeadingReport()

            _firstPass = 1

            ' Gives one row per group, so NumGroups rows in all. The header appears only when
            ' NumGroups is at least 1.
            For _groupIndex = 1 To _settings.NumGroups

                If _firstPass = 1 Then
                    ' The title is a table string with the HeadingVar setting appended.
                    AutoReportModule.SetReportTitleOnly(StringTable.ReadString(967742) & _settings.HeadingVar, 0, _reportBuffer)
                    AutoReportModule.SetEightTabs(_rulers(2), 8, 0.5, 1.8, 2.7, 3.5, 4.3, 5.2, 6, 7, 0, 1, 1, 1, 1, 1, 1, 1)
                    AutoReportModule.ApplyRulerJustifications(_rulers(2), _reportBuffer)
                    AutoReportModule.Invoke("", 0, "", 0, "", 0, StringTable.ReadString(207229), 0, "", 0, StringTable.ReadString(966249), 0, "", 0, "", 0, _reportBuffer)
                    AutoReportModule.Invoke("", 0, StringTable.ReadString(865845), 0, StringTable.ReadString(207229), 0, StringTable.ReadString(967795), 0, StringTable.ReadString(966249), 0, StringTable.ReadString(130270), 0, StringTable.ReadString(966249), 0, StringTable.ReadString(965798), 0, _reportBuffer)
                    AutoReportModule.Invoke("", 0, StringTable.ReadString(86279), 0, StringTable.ReadString(185055), 0, StringTable.ReadString(967814), 0, StringTable.ReadString(423052), 0, StringTable.ReadString(837615), 0, StringTable.ReadString(966266), 0, StringTable.ReadString(967827), 0, _reportBuffer)
                    ' The last of the four header lines puts HeadingGrp in the first column, above
                    ' the group labels of the rows.
                    AutoReportModule.Invoke(_settings.HeadingGrp, 0, StringTable.ReadString(964589), 0, StringTable.ReadString(964596), 0, StringTable.ReadString(967854), 0, StringTable.ReadString(964961), 0, StringTable.ReadString(966287), 0, StringTable.ReadString(966294), 0, StringTable.ReadString(965828), 0, _reportBuffer)
                    _firstPass = 0
                End If

                ReDim _rowValues(8)
                _rowValues(1) = GroupRecords(_groupIndex).Labels(1)
                ' Observations takes its own format string from the table, while the other numeric
                ' columns use _valueFormat.
                _rowValues(2) = ListSamples.FormatNumberValue(_dataPoints(_groupIndex).Observations, StringTable.ReadString(5922))
                ' Statistic and Lambda4 go through ConvertAngleUnits with the DataType setting
                ' before formatting. The other columns are formatted as stored.
                _rowValues(3) = ListSamples.FormatNumberValue(RoseCalculations.ConvertAngleUnits(1, _dataPoints(_groupIndex).Statistic, _settings.DataType), _valueFormat)
                _rowValues(4) = ListSamples.FormatNumberValue(_dataPoints(_groupIndex).Range2, _valueFormat)
                _rowValues(5) = ListSamples.FormatNumberValue(_dataPoints(_groupIndex).Kappa, _valueFormat)
                _rowValues(6) = ListSamples.FormatNumberValue(RoseCalculations.ConvertAngleUnits(1, _dataPoints(_groupIndex).Lambda4, _settings.DataType), _valueFormat)
                _rowValues(7) = ListSamples.FormatNumberValue(_dataPoints(_groupIndex).Denominator, _valueFormat)
                _rowValues(8) = ListSamples.FormatNumberValue(_dataPoints(_groupIndex).Residual, _valueFormat)

                AutoReportModule.AppendValues(_rowValues(1), _padding, _rowValues(2), _padding, _rowValues(3), _padding, _rowValues(4), _padding, _rowValues(5), _padding, _rowValues(6), _padding, _rowValues(7), _padding, _rowValues(8), _padding, _reportBuffer, "", 0)

            Next

            If _settings.ShowNotes <> 0 Then
                AutoReportModule.AddFooterText(StringTable.ReadString(17883), 0, _reportBuffer, 0)
                AutoReportModule.AddFooterText(StringTable.ReadString(967869), 0, _reportBuffer, 0)
                AutoReportModule.AddFooterText(StringTable.ReadString(967926), 0, _reportBuffer, 0)
                AutoReportModule.AddFooterText(StringTable.ReadString(966481), 0, _reportBuffer, 0)
                AutoReportModule.AddFooterText(StringTable.ReadString(966611), 0, _reportBuffer, 0)
                AutoReportModule.AddFooterText(StringTable.ReadString(966730), 0, _reportBuffer, 0)
                AutoReportModule.AddFooterText(StringTable.ReadString(968120), 0, _reportBuffer, 0)
            End If

            AutoReportModule.ApplyKeepTogetherLayout(_reportBuffer, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)

        End Sub

    End Class

End Namespace
