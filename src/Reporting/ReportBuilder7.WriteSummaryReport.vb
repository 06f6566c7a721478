' Writes a summary table of three test results into the report buffer, but only when the settings
' hold more than one group. It sets a title from a string-table text plus the heading variable,
' then sets up the second ruler and applies its justifications. It then writes two header rows and
' three data rows, each pairing a statistic with its probability and a text chosen by a 0.05
' cutoff. Optional notes and a final keep-together layout follow. All output goes through
' `_reportBuffer`, and the rows share `_rowValues`, `_padding` and `_probFormat`.
Namespace Reporting
Partial Friend NotInheritable Class ReportBuilder7

#Region " Support "

    Private Sub WriteSummaryReport()
        Dim direction As Double
        Dim axis As Double
        Dim ticklenP As Double
        Dim ticklenT As Double
        Dim tickPosP As Double
        Dim tickPosT As Double
        Dim labelPosP As Double
        Dim labelPosT As Double

        ' With one group or fewer, nothing at all is written and the buffer is left as it was.
        If _settings.NumGroups > 1 Then
            AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1361635) & _settings.HeadingVar, 0, _reportBuffer)
            ' Get the rulers ready
            direction = 0.5 : axis = 2 : ticklenP = 4.9 : ticklenT = 5.8
            tickPosP = 6 : tickPosT = 6.4 : labelPosP = 7 : labelPosT = 7.5
            ' The ruler must be configured and its justifications applied before any row is
            ' appended, so that the header and data rows use these tab stops.
            AutoReportModule.SetEightTabs(_rulers(2), 8, direction, axis, ticklenP, ticklenT, tickPosP, tickPosT, labelPosP, labelPosT, 0, 0, 1, 1, 0, 1, 0, 1)
            AutoReportModule.ApplyRulerJustifications(_rulers(2), _reportBuffer)
            AutoReportModule.Invoke(StringTable.ReadString(989405), 0, _reportBuffer)

            ' These two header rows each have five cells, matching the five values written for
            ' every data row below.
            AutoReportModule.Invoke(StringTable.ReadString(823530), 0, StringTable.ReadString(301959), 0, StringTable.ReadString(301959), 0, StringTable.ReadString(825929), 0, StringTable.ReadString(822485), 0, _reportBuffer)
            AutoReportModule.Invoke(StringTable.ReadString(1049347), 0, StringTable.ReadString(397575), 0, StringTable.ReadString(294134), 0, StringTable.ReadString(825938), 0, StringTable.ReadString(1361714), 0, _reportBuffer)

            ' ReDim without Preserve clears the previous row's values; only indices 1 to 5 are
            ' used, and index 0 stays empty.
            ReDim _rowValues(5)
            _rowValues(1) = StringTable.ReadString(1361741)
            _rowValues(2) = StringTable.ReadString(1361780)
            _rowValues(3) = ListSamples.FormatNumberValue(_settings.USValue(0), _probFormat)
            _rowValues(4) = ListSamples.FormatNumberValue(_settings.USProb(0), _probFormat)
            ' A probability of 0.03 gets the first text; 0.05, anything larger, or a negative
            ' value gets the second.
            If (_settings.USProb(0) >= 0.0) And (_settings.USProb(0) < 0.05) Then _rowValues(5) = StringTable.ReadString(202321) Else _rowValues(5) = StringTable.ReadString(202328)
            ' The two label cells get no padding, while the value, probability and significance
            ' cells use `_padding`.
            AutoReportModule.AppendValues(_rowValues(1), 0, _rowValues(2), 0, _rowValues(3), _padding, _rowValues(4), _padding, _rowValues(5), _padding, _reportBuffer, "", 0)

            ReDim _rowValues(5)
            _rowValues(1) = StringTable.ReadString(1361819)
            _rowValues(2) = StringTable.ReadString(1361852)
            _rowValues(3) = ListSamples.FormatNumberValue(_settings.FTest(0), _probFormat)
            _rowValues(4) = ListSamples.FormatNumberValue(_settings.FTestProb(0), _probFormat)
            If (_settings.FTestProb(0) >= 0.0) And (_settings.FTestProb(0) < 0.05) Then _rowValues(5) = StringTable.ReadString(202321) Else _rowValues(5) = StringTable.ReadString(202328)
            AutoReportModule.AppendValues(_rowValues(1), 0, _rowValues(2), 0, _rowValues(3), _padding, _rowValues(4), _padding, _rowValues(5), _padding, _reportBuffer, "", 0)

            ReDim _rowValues(5)
            _rowValues(1) = StringTable.ReadString(1361897)
            _rowValues(2) = StringTable.ReadString(1361938)
            _rowValues(3) = ListSamples.FormatNumberValue(_settings.KappaTest(0), _probFormat)
            _rowValues(4) = ListSamples.FormatNumberValue(_settings.KappaProb(0), _probFormat)
            If (_settings.KappaProb(0) >= 0.0) And (_settings.KappaProb(0) < 0.05) Then _rowValues(5) = StringTable.ReadString(202321) Else _rowValues(5) = StringTable.ReadString(202328)
            AutoReportModule.AppendValues(_rowValues(1), 0, _rowValues(2), 0, _rowValues(3), _padding, _rowValues(4), _padding, _rowValues(5), _padding, _reportBuffer, "", 0)


            ' The five footer lines are added only when notes are switched on and come after all
            ' table rows.
            If _settings.ShowNotes Then
                AutoReportModule.AddFooterText(StringTable.ReadString(17883), 0, _reportBuffer, 0) 'NOTES
                AutoReportModule.AddFooterText(StringTable.ReadString(1361999), 0, _reportBuffer, 0)
                AutoReportModule.AddFooterText(StringTable.ReadString(1362179), 0, _reportBuffer, 0)
                AutoReportModule.AddFooterText(StringTable.ReadString(1362306), 0, _reportBuffer, 0)
                AutoReportModule.AddFooterText(StringTable.ReadString(1362419), 0, _reportBuffer, 0)
            End If

            ' This layout is applied last, so it covers the title, the header rows, the data rows
            ' and any notes already in the buffer.
            AutoReportModule.ApplyKeepTogetherLayout(_reportBuffer, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, _
                                                       ZENDEZO.Enums._Precision.[Double], 1.0!, 0.25!, 0.5!, 1, 0.5!, 0.5!, 0.5!, 0.5!, 0.25!, 0.25!, 0.25!, 0.5!, 0.5!)
        End If
    End Sub

#End Region
End Class
End Namespace
