' Writes one report section through AutoReportModule: a title and optional subtitle naming
' _sheetName, header notes, two header rows, then the body. When IsLocked is set, the body is two
' data rows built in _rowValues, each ending in a status cell set by comparing a value with
' _threshold. Otherwise a single text row replaces them. The keep-together layout is applied last,
' after every row is appended.
Namespace Reporting
Partial Friend NotInheritable Class ReportBuilder3

    Private Sub WriteReport2()
        Call AutoReportModule.SetTreeReportTitleAddText(StringTable.ReadString(738661), _sheetName, 0, HeKind)
        If GlobalSettings.LegendFontSize <> 0 Then Call AutoReportModule.SetReportSubTitleIndexed(StringTable.ReadString(37525) & _sheetName & StringTable.ReadString(37224), 0, HeKind)
        If IsLocked Then
            ' The note pair depends on whether LastRow and LastColumn are both 2.
            If LastRow = 2 And LastColumn = 2 Then
                Call AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1409398), 0, HeKind, 3)
                Call AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1409425), 0, HeKind, 3)
            Else
                Call AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1409452), 0, HeKind, 3)
                Call AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1409523), 0, HeKind, 3)
            End If
        End If
        Call AutoReportModule.ApplyRulerJustifications(_rulers(11), HeKind)
        Call AutoReportModule.Invoke(StringTable.ReadString(934605), 0, StringTable.ReadString(934605), 0, StringTable.ReadString(316863), 0, StringTable.ReadString(121311), 0, StringTable.ReadString(976452), 0, StringTable.ReadString(822485), 0, HeKind)
        ' The last header cell places the current _threshold between two fixed strings, so the
        ' heading shows the cutoff used by the status cells below.
        Call AutoReportModule.Invoke(StringTable.ReadString(301959), 0, StringTable.ReadString(455684), 0, StringTable.ReadString(976463), 0, StringTable.ReadString(818300), 0, StringTable.ReadString(825938), 0, StringTable.ReadString(918874) & CStr(_threshold) & StringTable.ReadString(244240), 0, HeKind)
        If IsLocked Then
            ' ReDim clears the array, so cells not assigned below stay Nothing; cells run 1 to 6
            ' and index 0 is unused.
            ReDim _rowValues(6)
            _rowValues(1) = StringTable.ReadString(1409602)
            _rowValues(2) = StringTable.ReadString(975538)
            _rowValues(3) = ListSamples.FormatNumberValue(Factor, Subtitle)
            _rowValues(4) = ListSamples.FormatNumberValue(Length, CStr(0))
            _rowValues(5) = ListSamples.FormatNumberValue(Mass, Summary)
            ' -1.7E+308 marks a missing value, and then the status cell stays empty. Otherwise a
            ' value below _threshold picks the first string and an equal or higher one picks the
            ' second. For example, with _threshold 5, Mass 3 gives the first and Mass 5 the
            ' second. Name keeps the last status picked.
            If Mass <> -1.7E+308 Then Name = If(Mass < _threshold, StringTable.ReadString(202321), StringTable.ReadString(202328)) : _rowValues(6) = Name
            Call AutoReportModule.AppendValues(_rowValues(1), 0, _rowValues(2), 0, _rowValues(3), 0, _rowValues(4), 0, _rowValues(5), 0, _rowValues(6), 0, HeKind, "", 0)
            ReDim _rowValues(6)
            _rowValues(1) = StringTable.ReadString(976423)
            ' Otherwise only the extended label is written, with cells 2 to 6 still Nothing from
            ' the ReDim, followed by a footer note.
            If Length <= 1 And LastRow = 2 Then
                _rowValues(2) = StringTable.ReadString(975538)
                _rowValues(3) = ""
                _rowValues(4) = ""
                _rowValues(5) = ListSamples.FormatNumberValue(Velocity, Summary)
                If Velocity <> -1.7E+308 Then Name = If(Velocity < _threshold, StringTable.ReadString(202321), StringTable.ReadString(202328)) : _rowValues(6) = Name
                Call AutoReportModule.AppendValues(_rowValues(1), 0, _rowValues(2), 0, _rowValues(3), 0, _rowValues(4), 0, _rowValues(5), 0, _rowValues(6), 0, HeKind, "", 0)
            Else
                _rowValues(1) &= StringTable.ReadString(195739)
                Call AutoReportModule.AppendValues(_rowValues(1), 0, _rowValues(2), 0, _rowValues(3), 0, _rowValues(4), 0, _rowValues(5), 0, _rowValues(6), 0, HeKind, "", 0)
                Call AutoReportModule.AddFooterText(StringTable.ReadString(1409645), 0, HeKind, 0)
            End If
        Else
            Call AutoReportModule.WriteRow3(StringTable.ReadString(1409718), 0, HeKind, False, False, "", StringTable.ReadString(50523), 0)
        End If
        ' Runs after all rows so the layout covers the whole section.
        Call AutoReportModule.ApplyKeepTogetherLayout(HeKind, MatrixPrintHelpers.Defaults.Alternative, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
    End Sub
End Class
End Namespace
