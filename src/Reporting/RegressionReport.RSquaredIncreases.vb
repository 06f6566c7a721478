' Builds two tables of per-predictor regression statistics: one of R-squared increases and sums of
' squares as shares of the total, and one of the same sums of squares in absolute units with
' simple and partial correlations. Each method writes its title line to the notes box, then walks
' the NAX ordered predictors and emits the header block only before the first row. Each row goes
' into the shared _rowValues array and is passed to AddModelRow. The loop then applies a
' keep-together layout to _header. HeaderCount, _rowIndex, _currentIndex and _rowValues are class
' state that both methods overwrite, so neither may run while the other is mid-loop.
Namespace Reporting
    Partial Friend NotInheritable Class RegressionReport
        ''' <summary>
        ''' Holds the current row's cells and is replaced with a fresh array on every row, so a
        ''' value left unset stays Nothing rather than carrying over from the previous row.
        ''' </summary>
        Private _rowValues As Object()

#Region "mutreg05_ReportR"

        Private Sub WriteReport3()
            '-------------------------------------------------------------------------------------------------------'
            ' Sqr2 = Increase in R2
            ' IncSeqSS = Incr. Seq.SS
            ' LastSS = Partial SS
            ' Smpr2 = Signif. Prob.
            ' PartialCorr = Partial Rho ^2
            '-------------------------------------------------------------------------------------------------------'
            StyleMapper.AppendLine(_panel.RichTextBox_Notes, StringTable.ReadString(646408))
            ' Resetting to zero is what makes the header rows below appear again for this table,
            ' since HeaderCount may still hold the row count of an earlier table.
            HeaderCount = 0
            For _rowIndex = 1 To _results.NAX
                ' _rowIndex runs from 1 to NAX, and Indices turns that display position into the
                ' predictor index used for every lookup in the row. If NAX is below 1, no header
                ' or rows are written, but the title line and layout call still run.
                _currentIndex = _results.Indices(_rowIndex)
                If (HeaderCount = 0) Then
                    AutoReportModule.SetReportTitleOnly(StringTable.ReadString(646408), 0, _header)
                    AutoReportModule.Invoke(StringTable.ReadString(1211549), 0, StringTable.ReadString(294841), 0, StringTable.ReadString(1211576), 0, StringTable.ReadString(50523), 0, "", 0, "", 0, _header)
                    AutoReportModule.Invoke(StringTable.ReadString(1211549), 0, StringTable.ReadString(1211599), 0, StringTable.ReadString(1211622), 0, StringTable.ReadString(1211649), 0, StringTable.ReadString(656345), 0, StringTable.ReadString(1211672), 0, _header)
                    AutoReportModule.Invoke(StringTable.ReadString(1211549), 0, StringTable.ReadString(1211693), 0, StringTable.ReadString(888028), 0, StringTable.ReadString(1211716), 0, StringTable.ReadString(1211737), 0, StringTable.ReadString(1211758), 0, _header)
                    AutoReportModule.Invoke(StringTable.ReadString(1211781), 0, StringTable.ReadString(1211808), 0, StringTable.ReadString(1211829), 0, StringTable.ReadString(1211848), 0, StringTable.ReadString(1211861), 0, StringTable.ReadString(1211876), 0, _header)
                    AutoReportModule.Invoke(StringTable.ReadString(1211891), 0, StringTable.ReadString(1211918), 0, StringTable.ReadString(1211941), 0, StringTable.ReadString(856254), 0, StringTable.ReadString(857382), 0, StringTable.ReadString(1211952), 0, _header)
                End If
                HeaderCount += 1
                ' New Object(6) creates slots 0 to 6. Slot 0 is left empty and slots 1 to 6 match
                ' the six columns passed to AddModelRow.
                _rowValues = New Object(6) {}
                _rowValues(1) = _results.Mdl.XLab(_currentIndex) '1
                _rowValues(2) = ListSamples.FormatNumberValue(_results.Mat.SquaredR2(_currentIndex), _results.Fmt(2)) '2
                ' When SSTotal is zero or negative, slots 3 and 4 stay Nothing and no division
                ' happens. Otherwise, an IncSeqSS of 50 against an SSTotal of 200 shows as 0.25.
                If (_results.SSTotal > 0) Then
                    _rowValues(3) = ListSamples.FormatNumberValue(_results.Mat.IncSeqSS(_currentIndex) / _results.SSTotal, _results.Fmt(2)) '3
                    _rowValues(4) = ListSamples.FormatNumberValue(_results.Mat.LastSS(_currentIndex) / _results.SSTotal, _results.Fmt(2)) '4
                End If
                _rowValues(5) = ListSamples.FormatNumberValue(_results.Mat.SamplePartialR2(_currentIndex), _results.Fmt(2)) '5
                ' This column squares the partial correlation, while the second table prints it
                ' unsquared.
                _rowValues(6) = ListSamples.FormatNumberValue(_results.Mat.PartialCorr(_currentIndex) ^ 2, _results.Fmt(2)) '6
                AutoReportModule.AddModelRow(6, _results.SkipChars, _rowValues, _sampleCount, _header)
            Next
            '-------------------------------------------------------------------------------------------------------'
            AutoReportModule.ApplyKeepTogetherLayout(_header, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
        End Sub

        Private Sub WriteSecondTable()
            StyleMapper.AppendLine(_panel.RichTextBox_Notes, StringTable.ReadString(1266729))
            ' This table rebuilds its own header for the same reason as the first table.
            HeaderCount = 0
            For _rowIndex = 1 To _results.NAX
                _currentIndex = _results.Indices(_rowIndex)
                If (HeaderCount = 0) Then
                    AutoReportModule.SetReportTitleOnly(StringTable.ReadString(887455), 0, _header)
                    AutoReportModule.Invoke("", 0, "", 0, "", 0, "", 0, "", 0, "", 0, _header)
                    AutoReportModule.Invoke(StringTable.ReadString(856006), 0, StringTable.ReadString(1266806), 0, "", 0, "", 0, StringTable.ReadString(1266851), 0, "", 0, _header)
                    AutoReportModule.Invoke(StringTable.ReadString(294197), 0, StringTable.ReadString(847078), 0, StringTable.ReadString(847127), 0, StringTable.ReadString(280738), 0, StringTable.ReadString(736004), 0, StringTable.ReadString(829150), 0, _header)
                End If
                HeaderCount += 1
                _rowValues = New Object(6) {}
                _rowValues(1) = _results.Mdl.XLab(_currentIndex) '1
                ' This scales the R-squared increase back into sum-of-squares units, for example
                ' 0.25 × 200 = 50. Sum-of-squares columns use format 6, and the correlation
                ' columns below use format 2.
                _rowValues(2) = ListSamples.FormatNumberValue(_results.Mat.SquaredR2(_currentIndex) * _results.SSTotal, _results.Fmt(6)) '2
                _rowValues(3) = ListSamples.FormatNumberValue(_results.Mat.IncSeqSS(_currentIndex), _results.Fmt(6)) '3
                _rowValues(4) = ListSamples.FormatNumberValue(_results.Mat.LastSS(_currentIndex), _results.Fmt(6)) '4
                _rowValues(5) = ListSamples.FormatNumberValue(_results.Mat.SimpleCorr(_currentIndex), _results.Fmt(2)) '5
                _rowValues(6) = ListSamples.FormatNumberValue(_results.Mat.PartialCorr(_currentIndex), _results.Fmt(2)) '6
                AutoReportModule.AddModelRow(6, _results.SkipChars, _rowValues, _sampleCount, _header)
            Next
            '-------------------------------------------------------------------------------------------------------'
            AutoReportModule.ApplyKeepTogetherLayout(_header, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
        End Sub
#End Region
    End Class
End Namespace
