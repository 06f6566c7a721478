' Builds a per-group table in _reportBuffer. On the first loop pass it writes the title, eight tab
' stops and four header rows. Each group then adds one row of eight cells taken from GroupRecords,
' _dataPoints and _settings. Optional notes follow, and the buffer is laid out once at the end.
' The class fields _firstPass, _groupIndex, _rowValues and _rulers(2) carry the state between
' these steps.
Namespace Reporting
Partial Friend NotInheritable Class ReportBuilder7

#Region " Rose Report "

    ' Rose Report Variables

    Private Sub WriteGroupReport2()

        ' Setting the flag to 1 makes every call write its own headings, even if an earlier call
        ' left it at 0.
        _firstPass = 1
        ' If NumGroups is below 1, no headings or rows are written, but the notes and the layout
        ' still run.
        For _groupIndex = 1 To _settings.NumGroups
            If (_firstPass = 1) Then
                AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1363800) & _settings.HeadingVar, 0, _reportBuffer)

                ' Set up the report columns
                AutoReportModule.SetEightTabs(_rulers(2), 8, 0.5, 1.8, 2.7, 3.6, 4.6, 5.4, 6.3, 7.2, 0, 1, 1, 1, 1, 1, 1, 1)
                ' This must run after SetEightTabs so the header and data rows use these stops.
                AutoReportModule.ApplyRulerJustifications(_rulers(2), _reportBuffer)

                ' Each header row passes eight text and number pairs, one per tab stop, stacked
                ' over four lines.
                AutoReportModule.Invoke("", 0, "", 0, StringTable.ReadString(830486), 0, StringTable.ReadString(667430), 0, StringTable.ReadString(835642), 0, StringTable.ReadString(868466), 0, StringTable.ReadString(1362929), 0, StringTable.ReadString(1362946), 0, _reportBuffer)
                AutoReportModule.Invoke("", 0, StringTable.ReadString(865845), 0, StringTable.ReadString(207229), 0, StringTable.ReadString(207229), 0, StringTable.ReadString(301959), 0, StringTable.ReadString(850397), 0, StringTable.ReadString(1362963), 0, StringTable.ReadString(301959), 0, _reportBuffer)
                AutoReportModule.Invoke("", 0, StringTable.ReadString(86279), 0, StringTable.ReadString(185055), 0, StringTable.ReadString(185055), 0, StringTable.ReadString(825929), 0, StringTable.ReadString(825929), 0, StringTable.ReadString(825929), 0, StringTable.ReadString(825929), 0, _reportBuffer)
                AutoReportModule.Invoke(_settings.HeadingGrp, 0, StringTable.ReadString(964589), 0, StringTable.ReadString(964596), 0, StringTable.ReadString(1362980), 0, StringTable.ReadString(825938), 0, StringTable.ReadString(825938), 0, StringTable.ReadString(825938), 0, StringTable.ReadString(825938), 0, _reportBuffer)

                ' Indicate the row has been set up
                _firstPass = 0
            End If

            ' Index 0 is unused; cells 1 to 8 match the eight tab stops.
            ReDim _rowValues(8)
            _rowValues(1) = GroupRecords(_groupIndex).GroupInfo(1)
            _rowValues(2) = ListSamples.FormatNumberValue(_dataPoints(_groupIndex).Observations, StringTable.ReadString(5922))
            _rowValues(3) = ListSamples.FormatNumberValue(RoseCalculations.ConvertAngleUnits(1, _dataPoints(_groupIndex).CriticalLimit.Value, _settings.DataType), _valueFormat)
            _rowValues(4) = ListSamples.FormatNumberValue(RoseCalculations.ConvertAngleUnits(0, _settings.Theta0, _settings.DataType), _valueFormat)
            ' Columns 5 to 8 take HypoSecond, HypoFirst, HypoFourth and HypoThird in that order,
            ' so they must stay in step with the header rows.
            _rowValues(5) = ListSamples.FormatNumberValue(_dataPoints(_groupIndex).HypoSecond.Prob, _probFormat)
            _rowValues(6) = ListSamples.FormatNumberValue(_dataPoints(_groupIndex).HypoFirst.Prob, _probFormat)
            _rowValues(7) = ListSamples.FormatNumberValue(_dataPoints(_groupIndex).HypoFourth.Prob, _probFormat)
            _rowValues(8) = ListSamples.FormatNumberValue(_dataPoints(_groupIndex).HypoThird.Prob, _probFormat)

            ' Every cell is followed by the same _padding value.
            AutoReportModule.AppendValues(_rowValues(1), _padding, _rowValues(2), _padding, _rowValues(3), _padding, _rowValues(4), _padding, _rowValues(5), _padding, _rowValues(6), _padding, _rowValues(7), _padding, _rowValues(8), _padding, _reportBuffer, "", 0)
        Next

        ' Any nonzero ShowNotes adds three footer lines.
        If _settings.ShowNotes <> 0 Then
            AutoReportModule.AddFooterText(StringTable.ReadString(17883), 0, _reportBuffer, 0)
            AutoReportModule.AddFooterText(StringTable.ReadString(1363964), 0, _reportBuffer, 0)
            AutoReportModule.AddFooterText(StringTable.ReadString(1364160), 0, _reportBuffer, 0)
        End If

        ' The layout is applied once, after all rows and notes are in the buffer.
        AutoReportModule.ApplyKeepTogetherLayout(_reportBuffer, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)

    End Sub

#End Region

End Class
End Namespace
