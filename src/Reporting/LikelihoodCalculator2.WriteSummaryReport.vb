' Two summary tables are written into the shared Report, one row for each of the
' _context.CountKind.Total entries in Entries. WriteSummaryReport2 shows each entry's Upper value
' with a symmetric band of Tolerance times a scaled spread. WriteSummaryReport turns each entry
' into an Amount and lists exp(-Amount + m·ln Amount − lnΓ(m+1)) for up to five Means values. Both
' methods share the Batch, _rowIndex and _rowValues2 fields. Each writes its header only while
' Batch is 0, appends seven-value rows, and then applies the same keep-together layout.
Namespace Reporting
Partial Friend NotInheritable Class LikelihoodCalculator2

#Region " Private Methods "

    Private Sub WriteSummaryReport2()
        ' No table is written when the entry count is greater than
        ' GlobalSettings.DefaultRowHeight.
        If _context.CountKind.Total > GlobalSettings.DefaultRowHeight Then Exit Sub

        ' Batch is reset only here and goes up with every row, so the header block is written
        ' once, before the first row.
        Batch = 0
        For _rowIndex = 1 To _context.CountKind.Total
            ' Cancellation is checked on every tenth row and once more before the header.
            If _rowIndex Mod 10 = 0 Then Call ChartHelpers.PollForCancel()
            If Batch = 0 Then
                Call ChartHelpers.PollForCancel()
                Call AutoReportModule.SetReportTitleOnly(StringTable.ReadString(587377), 0, Report)
                Call AutoReportModule.Invoke("", 0, "", 0, "", 0, "", 0, StringTable.ReadString(991094) + _context.Title + StringTable.ReadString(991125), 0, Report)
                Call AutoReportModule.Invoke("", 0, _context.Footer, 0, StringTable.ReadString(567592), 0, StringTable.ReadString(130270), 0, StringTable.ReadString(1113426), 0, "", 0, _context.Caption, 0, Report)
                Call AutoReportModule.Invoke(StringTable.ReadString(525881), 0, StringTable.ReadString(1113481), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(294830), 0, StringTable.ReadString(85551), 0, StringTable.ReadString(85614), 0, StringTable.ReadString(1113488), 0, Report)
            End If

            Batch += 1
            ' ReDim clears all cells. Index 0 is never used, so the row's columns are indices 1 to
            ' 7.
            ReDim _rowValues2(7)
            With Entries(_rowIndex)
                _rowValues2(1) = .Level
                _rowValues2(2) = ListSamples.FormatNumberValue(.Margin, _formatCodes(7))
                _rowValues2(3) = ListSamples.FormatNumberValue(.Upper, _formatCodes(9))
                ' Factor is passed to SumIndexedQuadratic along with the sub-model arrays and this
                ' entry's UpperBounds, and is read back on the next lines.
                Call MatrixRoutines.SumIndexedQuadratic(_subModel.NumActiveXs, _subModel.IXD, .UpperBounds, _subModel.XXI, Factor)
                If _context.Width = 0 Then
                    ' When Width is 0, Eta is ignored. Abs keeps Sqrt away from a negative Factor.
                    ' For example, Upper 2 and Factor 0.25 give _axisMax = 2·0.5 = 1.
                    _axisMax = .Upper * Math.Sqrt(Math.Abs(Factor))
                Else
                    _axisMax = .Upper * Math.Sqrt(Math.Abs(Factor * _context.Eta))
                End If
                _rowValues2(4) = ListSamples.FormatNumberValue(_axisMax, _formatCodes(9))
                ' The band is centred on Upper. With _axisMax 1 and Tolerance 1.96 it runs from
                ' 0.04 to 3.96, and the upper end is kept in _tStatistic.
                _lowerBound = .Upper - _context.Tolerance * _axisMax
                _tStatistic = .Upper + _context.Tolerance * _axisMax
                _rowValues2(5) = ListSamples.FormatNumberValue(_lowerBound, _formatCodes(9))
                _rowValues2(6) = ListSamples.FormatNumberValue(_tStatistic, _formatCodes(9))
                _rowValues2(7) = ListSamples.FormatNumberValue(.Kappa, _formatCodes(8))
                Call AutoReportModule.AppendValues(_rowValues2(1), Padding, _rowValues2(2), Padding, _rowValues2(3), Padding, _rowValues2(4), Padding, _rowValues2(5), Padding, _rowValues2(6), Padding, _rowValues2(7), Padding, Report, "", 0)
            End With
        Next _rowIndex
        Call AutoReportModule.ApplyKeepTogetherLayout(Report, MatrixPrintHelpers.Defaults.Center, False, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.[Double], 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
    End Sub

    Private Sub WriteSummaryReport()
        If _context.CountKind.Total > GlobalSettings.DefaultRowHeight Then Exit Sub

        Batch = 0

        ' lnΓ(m+1) is worked out once for each case and reused on every row.
        ReDim Accumulator(_context.Cases)
        For CurrentVar = 1 To _context.Cases
            Accumulator(CurrentVar) = SpecialFunctions.LogGamma(_context.Means(CurrentVar) + 1)
        Next CurrentVar
        ' EulerE is used below as the cutoff for Term.
        EulerE = Math.Exp(1)
        For _rowIndex = 1 To _context.CountKind.Total
            If _rowIndex Mod 10 = 0 Then Call ChartHelpers.PollForCancel()
            If Batch = 0 Then
                Call ChartHelpers.PollForCancel()
                Dim titleText As String = StringTable.ReadString(1113495)
                Call AutoReportModule.SetReportTitleOnly(titleText + ListSamples.FormatNumberValue(_context.Offset, _formatCodes(7)), 0, Report)
                ' The case count chosen here decides which header wording is used: none, one case,
                ' two cases, or the general form.
                Dim countShown As Integer = SpecialFunctions.MinOf(_context.Cases, 5)
                Dim headerLine1 As String
                Dim headerLine2 As String
                Select Case countShown
                    Case 0
                        headerLine1 = ""
                        headerLine2 = ""
                    Case 1
                        headerLine1 = StringTable.ReadString(1113548)
                        headerLine2 = StringTable.ReadString(1113581)
                    Case 2
                        headerLine1 = StringTable.ReadString(1113598) & countShown & StringTable.ReadString(1113625)
                        headerLine2 = StringTable.ReadString(946739) & countShown & StringTable.ReadString(1113660)
                    Case Else
                        headerLine1 = ""
                        headerLine2 = StringTable.ReadString(946739) & countShown & StringTable.ReadString(1113679)
                End Select
                Call AutoReportModule.Invoke("", 0, StringTable.ReadString(181901), 0, headerLine1, 0, Report)
                Call AutoReportModule.Invoke("", 0, StringTable.ReadString(659499), 0, headerLine2, 0, Report)
                ReDim _rowValues2(5)
                ' The header lists the first five Means at most. Slots past _context.Cases keep
                ' the value ReDim gave them.
                For CurrentVar = 1 To 5
                    If CurrentVar <= _context.Cases Then
                        _rowValues2(CurrentVar) = _context.Means(CurrentVar)
                    End If
                Next CurrentVar
                Call AutoReportModule.Invoke(StringTable.ReadString(525881), 0, StringTable.ReadString(971145), 0, _rowValues2(1), 0, _rowValues2(2), 0, _rowValues2(3), 0, _rowValues2(4), 0, _rowValues2(5), 0, Report)
            End If

            Batch += 1
            ReDim _rowValues2(7)
            With Entries(_rowIndex)
                _rowValues2(1) = .Level
                Denominator = .Kappa
                ' A Kappa of zero or below is replaced by 1, so the division cannot fail.
                If Denominator <= 0 Then Denominator = 1
                ' For example, Upper 4, Kappa 2 and Offset 1 give an Amount of 2.
                Amount = .Upper / Denominator * _context.Offset
                _rowValues2(2) = ListSamples.FormatNumberValue(Amount, _formatCodes(9))
                ' When Amount is zero or negative, Log is skipped and cells 3 to 7 stay empty.
                If Amount > 0 Then
                    LogValue = Math.Log(Amount)
                    For CurrentVar = 1 To 5
                        If CurrentVar <= _context.Cases Then
                            ' Column CurrentVar+2 holds case CurrentVar. With Amount 2 and a Mean
                            ' of 1, Term = −2 + 0.693 − 0 = −1.307, and Exp gives about 0.271.
                            Term = -Amount + _context.Means(CurrentVar) * LogValue - Accumulator(CurrentVar)
                            ' A cell is filled only when Term is at most e. Otherwise it stays
                            ' empty.
                            If Term <= EulerE Then
                                Term = Math.Exp(Term)
                                _rowValues2(CurrentVar + 2) = ListSamples.FormatNumberValue(Term, _formatCodes(5))
                            End If
                        End If
                    Next CurrentVar
                End If
                Call AutoReportModule.AppendValues(_rowValues2(1), Padding, _rowValues2(2), Padding, _rowValues2(3), Padding, _rowValues2(4), Padding, _rowValues2(5), Padding, _rowValues2(6), Padding, _rowValues2(7), Padding, Report, "", 0)
            End With
        Next _rowIndex
        ' The layout call and its arguments are the same as at the end of WriteSummaryReport2, so
        ' both tables are laid out alike.
        Call AutoReportModule.ApplyKeepTogetherLayout(Report, MatrixPrintHelpers.Defaults.Center, False, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.[Double], 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
    End Sub

#End Region

End Class
End Namespace
