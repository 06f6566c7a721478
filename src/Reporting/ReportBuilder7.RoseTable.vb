' Writes a table with one row per group into the shared report buffer, ending with optional footer
' notes and a final layout call. The class fields carry state through the loop: _firstPass
' controls when the header is written, _groupIndex selects the group, and _rowValues holds the
' current row's cells. Each row reads the group's label from GroupRecords and its statistics from
' _dataPoints, then formats them with the formats held in the class.
Namespace Reporting
    Partial Friend NotInheritable Class ReportBuilder7

        Private Sub BuildReport()

            ' Setting the flag here makes the header print before the first row. If NumGroups is
            ' below 1, the loop never runs, so no header or rows are written, but the notes and
            ' footer settings below still apply.
            _firstPass = 1

            ' Print a numerical table of the rose
            For _groupIndex = 1 To _settings.NumGroups
                ' The header sits inside the loop behind this flag, so it is written once and only
                ' when at least one group exists.
                If _firstPass = 1 Then
                    ' Begin print table report
                    ' Print the header information
                    Call AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1362771) & _settings.HeadingVar, 0, _reportBuffer)
                    ' Sets eight tab stops on ruler 2, followed by eight per-tab values. The next
                    ' line applies that ruler's justifications to the buffer before any text uses
                    ' it.
                    Call AutoReportModule.SetEightTabs(_rulers(2), 8, 0.5, 1.8, 2.7, 3.6, 4.6, 5.4, 6.3, 7.2, 0, 1, 1, 1, 1, 1, 1, 1)
                    Call AutoReportModule.ApplyRulerJustifications(_rulers(2), _reportBuffer)
                    ' Each of the four header lines passes eight text-and-zero pairs, one per tab
                    ' stop. The last header line puts the group heading in the first column.
                    Call AutoReportModule.Invoke("", 0, "", 0, StringTable.ReadString(830486), 0, StringTable.ReadString(667430), 0, StringTable.ReadString(835642), 0, StringTable.ReadString(868466), 0, StringTable.ReadString(1362929), 0, StringTable.ReadString(1362946), 0, _reportBuffer)
                    Call AutoReportModule.Invoke("", 0, StringTable.ReadString(865845), 0, StringTable.ReadString(207229), 0, StringTable.ReadString(207229), 0, StringTable.ReadString(301959), 0, StringTable.ReadString(850397), 0, StringTable.ReadString(1362963), 0, StringTable.ReadString(301959), 0, _reportBuffer)
                    Call AutoReportModule.Invoke("", 0, StringTable.ReadString(86279), 0, StringTable.ReadString(185055), 0, StringTable.ReadString(185055), 0, StringTable.ReadString(341204), 0, StringTable.ReadString(290836), 0, StringTable.ReadString(306711), 0, StringTable.ReadString(341204), 0, _reportBuffer)
                    Call AutoReportModule.Invoke(_settings.HeadingGrp, 0, StringTable.ReadString(964589), 0, StringTable.ReadString(964596), 0, StringTable.ReadString(1362980), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(294819), 0, _reportBuffer)
                    _firstPass = 0
                End If
                ' A new array is made for every row. Index 0 is left unused, so slots 1 to 8 line
                ' up with the eight columns.
                _rowValues = New Object(8) {}
                _rowValues(1) = GroupRecords(_groupIndex).Labels(1)
                _rowValues(2) = ListSamples.FormatNumberValue(_dataPoints(_groupIndex).Observations, StringTable.ReadString(5922))
                _rowValues(3) = ListSamples.FormatNumberValue(RoseCalculations.ConvertAngleUnits(1, _dataPoints(_groupIndex).CriticalLimit.Value, _settings.DataType), _valueFormat)
                ' This column comes from the settings rather than the group, so it shows the same
                ' value on every row.
                _rowValues(4) = ListSamples.FormatNumberValue(RoseCalculations.ConvertAngleUnits(0, _settings.Theta0, _settings.DataType), _valueFormat)
                ' Columns 5 to 8 take HypoSecond, HypoFirst, HypoFourth and HypoThird, in that
                ' order.
                _rowValues(5) = ListSamples.FormatNumberValue(_dataPoints(_groupIndex).HypoSecond.Value, _probFormat)
                _rowValues(6) = ListSamples.FormatNumberValue(_dataPoints(_groupIndex).HypoFirst.Value, _probFormat)
                _rowValues(7) = ListSamples.FormatNumberValue(_dataPoints(_groupIndex).HypoFourth.Value, _probFormat)
                _rowValues(8) = ListSamples.FormatNumberValue(_dataPoints(_groupIndex).HypoThird.Value, _probFormat)
                ' Every cell is followed by the same _padding value.
                Call AutoReportModule.AppendValues(_rowValues(1), _padding, _rowValues(2), _padding, _rowValues(3), _padding, _rowValues(4), _padding, _rowValues(5), _padding, _rowValues(6), _padding, _rowValues(7), _padding, _rowValues(8), _padding, _reportBuffer, "", 0)
            Next

            If _settings.ShowNotes Then
                Call AutoReportModule.AddFooterText(StringTable.ReadString(17883), 0, _reportBuffer, 0)
                Call AutoReportModule.AddFooterText(StringTable.ReadString(1362997), 0, _reportBuffer, 0)
                Call AutoReportModule.AddFooterText(StringTable.ReadString(1363235), 0, _reportBuffer, 0)
                Call AutoReportModule.AddFooterText(StringTable.ReadString(1363356), 0, _reportBuffer, 0)
                Call AutoReportModule.AddFooterText(StringTable.ReadString(1363445), 0, _reportBuffer, 0)
                Call AutoReportModule.AddFooterText(StringTable.ReadString(1363572), 0, _reportBuffer, 0)
                Call AutoReportModule.AddFooterText(StringTable.ReadString(1363691), 0, _reportBuffer, 0)
            End If

            ' The wrap indent is set whether or not any notes were added.
            _reportBuffer.AutoReport.Footer1WrapIndent = 3

            ' Finish table reporting.
            Call AutoReportModule.ApplyKeepTogetherLayout(_reportBuffer, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.[Double], 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)

        End Sub

    End Class
End Namespace
