' Writes two coefficient tables for a regression result into the shared report header.
' WriteStudyDetails lists each term's estimate, standard error, standardized value, t value, p
' value, a significance label and optional power. WritePredictionTable lists the estimate,
' standard error and interval bounds. Both walk _results.Indices from _results.Mdl.NoInt to
' _results.NAX and reuse the class fields _rowIndex, _currentIndex, _rowValues and HeaderCount.
' Each writes its title and header rows only on the first pass, then finishes with
' ApplyKeepTogetherLayout. WriteStudyDetails also overwrites _results.df with _results.DFe.
Namespace Reporting

    Partial Friend NotInheritable Class RegressionReport

    Private Sub WriteStudyDetails()

        Call StyleMapper.AppendLine(_panel.RichTextBox_Notes, StringTable.ReadString(1268065))
        HeaderCount = 0
        ' The power calculation inside the loop reads df, so it must be set before the loop
        ' starts.
        _results.df = _results.DFe
        Call AutoReportModule.WriteSectionList(145, 13, _sectionCount, _sectionLists)
        SummaryText = ""

        ' Rows follow the order in _results.Indices, not the raw term order. If NoInt exceeds NAX
        ' the loop is skipped and no title or header rows are written, though the layout call
        ' still runs.
        For _rowIndex = _results.Mdl.NoInt To _results.NAX
            _currentIndex = _results.Indices(_rowIndex)

            ' HeaderCount is reset to 0 before the loop and only compared with 0, so the title and
            ' three header rows appear once per table.
            If (HeaderCount = 0) Then
                Call AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1268140), 0, _header)
                Call AutoReportModule.Invoke("", 0, StringTable.ReadString(204492), 0, StringTable.ReadString(130270), 0, "", 0, StringTable.ReadString(1268201), 0, "", 0, "", 0, _header)
                Call AutoReportModule.Invoke(StringTable.ReadString(856006), 0, StringTable.ReadString(847827), 0, StringTable.ReadString(294830), 0, StringTable.ReadString(853738), 0, "", 0, "", 0, StringTable.ReadString(822485), 0, _header)
                ' The power heading is added only when ComputePower is positive, the same
                ' condition that governs the power value and the footer below.
                Call AutoReportModule.Invoke(StringTable.ReadString(294197), 0, StringTable.ReadString(924458), 0, StringTable.ReadString(924467), 0, StringTable.ReadString(847827), 0, StringTable.ReadString(924420), 0, StringTable.ReadString(828110), 0, StringTable.ReadString(918874) + _results.AlphaTestsStr + StringTable.ReadString(244240), 0, If(_results.ComputePower > 0, StringTable.ReadString(920021), ""), 0, _header)
            End If

            HeaderCount = HeaderCount + 1
            SignificanceLabel = ""
            ' -1.7E+308 marks a missing value. A row whose t value holds this marker keeps the
            ' blank significance label and the marker as its power.
            EstimatedPower = -1.7E+308

            If (_results.Mat.TvBeta(_currentIndex) <> -1.7E+308) Then

                If (_results.ComputePower > 0) Then
                    EstimatedPower = DistributionFunctions.ComputeRangeProbability(0, _results.Mat.TvBeta(_currentIndex), _results.df, _results.AlphaTests)
                End If

                ' The p value is compared with the test alpha inclusively: with AlphaTests 0.05, a
                ' p value of 0.05 or 0.03 takes the first label and 0.06 the second.
                If (_results.Mat.TpBeta(_currentIndex) <= _results.AlphaTests) Then
                    SignificanceLabel = StringTable.ReadString(202321)
                Else
                    SignificanceLabel = StringTable.ReadString(202328)
                End If

            End If

            ' ReDim clears the previous row. Slot 0 is left unfilled, and slots 1 to 8 match the
            ' count passed to AddModelRow.
            ReDim _rowValues(8)
            _rowValues(1) = _results.Mdl.XLab(_currentIndex)
            _rowValues(2) = ListSamples.FormatNumberValue(_results.Mat.Beta(_currentIndex), _results.Fmt(1))
            _rowValues(3) = ListSamples.FormatNumberValue(_results.Mat.SeBeta(_currentIndex), _results.Fmt(10))
            _rowValues(4) = ListSamples.FormatNumberValue(_results.Mat.StdBeta(_currentIndex), _results.Fmt(2))
            _rowValues(5) = ListSamples.FormatNumberValue(_results.Mat.TvBeta(_currentIndex), _results.Fmt(12))
            _rowValues(6) = ListSamples.FormatNumberValue(_results.Mat.TpBeta(_currentIndex), _results.Fmt(8))
            _rowValues(7) = SignificanceLabel
            _rowValues(8) = ListSamples.FormatNumberValue(EstimatedPower, _results.Fmt(8))
            Call AutoReportModule.AddModelRow(8, _results.SkipChars, _rowValues, _sampleCount, _header)
        Next

        If (_results.ComputePower > 0) Then
            Call AutoReportModule.AddFooterText(StringTable.ReadString(1268262) + _results.AlphaTestsStr + StringTable.ReadString(201514), 0, _header, 0)
        End If

        ' Column 7 holds the text significance label, which is set to left justification.
        Call AutoReportModule.SetColumnJustificationAt(7, MatrixPrintHelpers.Defaults.Left, _header)
        Call AutoReportModule.ApplyKeepTogetherLayout(_header, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double, 1.0!, 0.25!, 0.5!, 1, 0.5!, 0.5!, 0.5!, 0.5!, 0.25!, 0.25!, 0.25!, 0.5!, 0.5!)

    End Sub

    Private Sub WritePredictionTable()
        Dim Word As String

        Call StyleMapper.AppendLine(_panel.RichTextBox_Notes, StringTable.ReadString(1268498))
        HeaderCount = 0

        For _rowIndex = _results.Mdl.NoInt To _results.NAX
            _currentIndex = _results.Indices(_rowIndex)

            If (HeaderCount = 0) Then
                Word = StringTable.ReadString(1268599)
                Call AutoReportModule.SetReportTitleOnly(Word, 0, _header)
                Call AutoReportModule.Invoke("", 0, StringTable.ReadString(204492), 0, StringTable.ReadString(130270), 0, StringTable.ReadString(991094) & _results.ConfLevelStr & StringTable.ReadString(991125), 0, _header)
                Call AutoReportModule.Invoke(StringTable.ReadString(856006), 0, StringTable.ReadString(847827), 0, StringTable.ReadString(294830), 0, StringTable.ReadString(1114863), 0, _header)
                Call AutoReportModule.Invoke(StringTable.ReadString(294197), 0, StringTable.ReadString(924458), 0, StringTable.ReadString(924467), 0, StringTable.ReadString(85551), 0, StringTable.ReadString(85614), 0, _header)
            End If

            HeaderCount = HeaderCount + 1
            ' ReDim resets every slot, so when the standard error is zero or negative the interval
            ' columns 4 and 5 stay empty.
            ReDim _rowValues(5)
            _rowValues(1) = _results.Mdl.XLab(_currentIndex)
            _rowValues(2) = ListSamples.FormatNumberValue(_results.Mat.Beta(_currentIndex), _results.Fmt(1))
            _rowValues(3) = ListSamples.FormatNumberValue(_results.Mat.SeBeta(_currentIndex), _results.Fmt(10))

            If (_results.Mat.SeBeta(_currentIndex) > 0) Then
                ' The bounds are the estimate minus and plus TTValue times the standard error:
                ' Beta 2.0, SeBeta 0.5 and TTValue 2.0 give 1.0 and 3.0, both formatted like the
                ' estimate.
                _rowValues(4) = ListSamples.FormatNumberValue(_results.Mat.Beta(_currentIndex) - _results.TTValue * _results.Mat.SeBeta(_currentIndex), _results.Fmt(1))
                _rowValues(5) = ListSamples.FormatNumberValue(_results.Mat.Beta(_currentIndex) + _results.TTValue * _results.Mat.SeBeta(_currentIndex), _results.Fmt(1))
            End If

            Call AutoReportModule.AddModelRow(5, _results.SkipChars, _rowValues, _sampleCount, _header)

            ' The footer with the critical value is added inside the loop on the last row, so it
            ' is written only when at least one row was printed.
            If (_rowIndex = _results.NAX) Then
                Call AutoReportModule.AddFooterText(StringTable.ReadString(1268686) & ListSamples.FormatNumberValue(_results.TTValue, _results.Fmt(12)) & StringTable.ReadString(201514), _sampleCount, _header, 0)
            End If

        Next

        ' Uses the same layout arguments as WriteStudyDetails, so both tables are formatted alike.
        Call AutoReportModule.ApplyKeepTogetherLayout(_header, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double, 1.0!, 0.25!, 0.5!, 1, 0.5!, 0.5!, 0.5!, 0.5!, 0.25!, 0.25!, 0.25!, 0.5!, 0.5!)
    End Sub

    End Class
End Namespace
