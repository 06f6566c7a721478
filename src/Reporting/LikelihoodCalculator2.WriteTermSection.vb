' Builds two tabular sections on the shared Report: a per-term summary and a per-step table from
' _poisDetResults. Both methods follow the same pattern. They reset Batch, write a title and
' heading rows before the first row only, fill a fresh row array whose slot 0 stays empty, pass it
' to AutoReportModule, and close with a keep-together layout call. They share the fields Batch,
' _rowValues2 and _aicValue, so each method resets or reallocates them before use instead of
' relying on the other's values. Numbers are scaled against _context.Sd and _context.Cv and
' formatted with _formatCodes entries 6 and 13.
Namespace Reporting
    Partial Friend NotInheritable Class LikelihoodCalculator2

#Region " Term Summary "

        Private Sub WriteTermSection()

            ' Batch is a shared counter, so resetting it here makes the headings print before this
            ' section's first row even if another section ran earlier.
            Batch = 0

            ' Specificity is how far Power lies above Sd, as a fraction of the Cv-to-Sd span. It
            ' is stored on _context so every row in the loop can reuse it. Example: Sd=100,
            ' Power=140 and Cv=200 give 40/100 = 0.4. When Power is not above Sd, it is 0.
            If _context.Sd < _context.Power Then
                _context.Specificity =
                    Math.Abs(_context.Sd - _context.Power) /
                    Math.Abs(_context.Cv - _context.Sd)
            Else
                _context.Specificity = 0
            End If

            ' The loop runs two past the term count. Indexes 1 to NumTerms are model terms,
            ' NumTerms+1 is the row built from _subModel and Power, and NumTerms+2 is the closing
            ' row built from Cv and Skew.
            For _termIndex = 1 To _context.Model.NumTerms + 2
                ' This is true only on the first pass, so the title and the three heading rows
                ' appear once.
                If Batch = 0 Then
                    AutoReportModule.SetReportTitleOnly(StringTable.ReadString(659456), 0, Report)
                    AutoReportModule.Invoke("", 0, "", 0, "", 0, StringTable.ReadString(1291465), 0, "", 0, "", 0, Report)
                    AutoReportModule.Invoke(StringTable.ReadString(979698), 0, "", 0, StringTable.ReadString(980044), 0, StringTable.ReadString(990355), 0, StringTable.ReadString(1198504), 0, "", 0, Report)
                    AutoReportModule.Invoke(StringTable.ReadString(878435), 0, StringTable.ReadString(818300), 0, StringTable.ReadString(868466), 0, StringTable.ReadString(979698), 0, StringTable.ReadString(990383), 0, StringTable.ReadString(1198549), 0, Report)
                End If

                Batch = Batch + 1

                ' Each row gets a new seven-slot array. Slot 0 is never filled, and any slot a
                ' branch does not set stays Nothing, which leaves that cell blank.
                _rowValues2 = New Object(6) {}

                ' With an intercept, term 1 becomes a fixed-label row showing Sd and a ratio of 0.
                ' Without one, term 1 falls through to the general term branch.
                If _termIndex = 1 And _context.Model.Intercept = 1 Then
                    _standardDeviation =
                        _context.Model.Terms(_termIndex).NumDF

                    _rowValues2(1) = StringTable.ReadString(306738)
                    _rowValues2(2) = _standardDeviation
                    _rowValues2(3) =
                        ListSamples.FormatNumberValue(_context.Sd, _formatCodes(6))
                    _rowValues2(4) =
                        ListSamples.FormatNumberValue(0.0, _formatCodes(13))

                ElseIf _termIndex = _context.Model.NumTerms + 2 Then
                    ' The closing row is tested before NumTerms+1. It fixes column 4 at 1.0 and
                    ' column 6 at 0.0 and leaves column 5 empty.
                    _rowValues2(1) = StringTable.ReadString(1198574)
                    _rowValues2(2) = _context.Skew
                    _rowValues2(3) =
                        ListSamples.FormatNumberValue(_context.Cv, _formatCodes(6))
                    _rowValues2(4) =
                        ListSamples.FormatNumberValue(1.0, _formatCodes(13))
                    _rowValues2(6) =
                        ListSamples.FormatNumberValue(0.0, _formatCodes(13))

                ElseIf _termIndex = _context.Model.NumTerms + 1 Then
                    ' Column 5 is fixed at 0 and column 6 is 1 - Specificity, so a Specificity of
                    ' 0.4 shows 0.6 there.
                    _rowValues2(1) = StringTable.ReadString(1198295)
                    _standardDeviation = _subModel.NumActiveXs
                    _rowValues2(2) = _standardDeviation
                    _rowValues2(3) =
                        ListSamples.FormatNumberValue(_context.Power, _formatCodes(6))
                    _rowValues2(4) =
                        ListSamples.FormatNumberValue(_context.Specificity, _formatCodes(13))
                    _rowValues2(5) =
                        ListSamples.FormatNumberValue(0.0, _formatCodes(13))
                    _rowValues2(6) =
                        ListSamples.FormatNumberValue(1 - _context.Specificity, _formatCodes(13))

                Else
                    _standardDeviation =
                        _context.Model.Terms(_termIndex).NumDF

                    _rowValues2(1) = _context.Model.Terms(_termIndex).NameCase
                    _rowValues2(2) = _standardDeviation
                    _rowValues2(3) =
                        ListSamples.FormatNumberValue(_context.Model.Terms(_termIndex).LogLike, _formatCodes(6))

                    ' This applies the same scaling as Specificity to this term's LogLike.
                    ' Example: Sd=100, Cv=200 and LogLike=120 give _aicValue 0.2, column 5 = 0.4 -
                    ' 0.2 = 0.2, and column 6 = 0.8.
                    If _context.Sd < _context.Model.Terms(_termIndex).LogLike Then
                        _aicValue =
                            Math.Abs(_context.Sd - _context.Model.Terms(_termIndex).LogLike) /
                            Math.Abs(_context.Cv - _context.Sd)
                    Else
                        ' -1.7E+308 marks a term with no ratio, and the check below leaves columns
                        ' 4 to 6 blank for it.
                        _aicValue = -1.7E+308
                    End If

                    If _aicValue <> -1.7E+308 Then
                        _rowValues2(4) =
                            ListSamples.FormatNumberValue(_aicValue, _formatCodes(13))
                        _rowValues2(5) =
                            ListSamples.FormatNumberValue(_context.Specificity - _aicValue, _formatCodes(13))
                        _rowValues2(6) =
                            ListSamples.FormatNumberValue(1 - _aicValue, _formatCodes(13))
                    End If

                End If

                ' The 6 passed here matches the highest slot that any branch fills in _rowValues2.
                AutoReportModule.AddModelRow(6, _context.Rounds, _rowValues2, Padding, Report)
            Next

            ' Without an intercept, a note is added after the table. Slot 1 of the last row's
            ' array is reused only to hold that text.
            If _context.Model.Intercept = 0 Then
                _rowValues2(1) = StringTable.ReadString(1114592)
                AutoReportModule.AddFooterText(_rowValues2(1), 0, Report, 0)
            End If

            ' A centered keep-together layout closes the section, while WritePoissonTerms makes
            ' the same call with left alignment.
            AutoReportModule.ApplyKeepTogetherLayout(Report, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)

        End Sub

#End Region

#Region " Poisson Terms "

        ''' <summary>
        ''' Writes one row for each logged step from 1 to _stepLogCount, taken in index order from
        ''' _poisDetResults.
        ''' </summary>
        Private Sub WritePoissonTerms()

            Batch = 0

            For CurrentVar = 1 To _stepLogCount
                ' Batch only grows, so the headings and the cancel poll run only before the first
                ' row. When _stepLogCount is 0, nothing is written before the layout call.
                If Batch = 0 Then
                    ChartHelpers.PollForCancel()
                    AutoReportModule.SetReportTitleOnly(StringTable.ReadString(659279), 0, Report)
                    AutoReportModule.AppendFormattedNumber(StringTable.ReadString(990400) & ExtraNote, 0, Report, 3)
                    AutoReportModule.ApplyRulerJustifications(_rulers(10), Report)
                    AutoReportModule.Invoke("", 0, "", 0, StringTable.ReadString(990453), 0, "", 0, StringTable.ReadString(980044), 0, "", 0, StringTable.ReadString(990488), 0, "", 0, Report)
                    AutoReportModule.Invoke(StringTable.ReadString(829292), 0, StringTable.ReadString(856164), 0, StringTable.ReadString(980053), 0, StringTable.ReadString(980064), 0, StringTable.ReadString(868466), 0, StringTable.ReadString(656345), 0, StringTable.ReadString(856239), 0, StringTable.ReadString(856254), 0, Report)
                End If

                Batch = Batch + 1

                ' Each row gets nine slots, with slot 0 unused. Slot 8 stays Nothing when the
                ' step's Action is 1.
                _rowValues2 = New Object(8) {}

                If CurrentVar <> 0 Then
                    _rowValues2(1) = CurrentVar

                    ' An Action of 1 picks the first label for column 2 and also drops the VarOut
                    ' name from column 8. Any other Action value gets the second label and both
                    ' names.
                    If _poisDetResults(CurrentVar).Action = 1 Then
                        _rowValues2(2) = StringTable.ReadString(490193)
                    Else
                        _rowValues2(2) = StringTable.ReadString(980071)
                    End If

                    ' _poisDetResults is read from index 1 to _stepLogCount, so it needs at least
                    ' _stepLogCount + 1 elements.
                    _rowValues2(3) = _poisDetResults(CurrentVar).NumTerms
                    _rowValues2(4) = _poisDetResults(CurrentVar).MX
                    _rowValues2(5) =
                        ListSamples.FormatNumberValue(_poisDetResults(CurrentVar).LogLike, _formatCodes(6))

                    ' Unlike the term section, this ratio is signed and takes no Abs, so a LogLike
                    ' below Sd gives a negative value. Example: with Sd=100 and Cv=200, a LogLike
                    ' of 150 gives 0.5 and a LogLike of 80 gives -0.2. When Cv is not above Sd,
                    ' the ratio is 0.
                    If _context.Cv > _context.Sd Then
                        _aicValue =
                            (_poisDetResults(CurrentVar).LogLike - _context.Sd) /
                            (_context.Cv - _context.Sd)
                    Else
                        _aicValue = 0
                    End If

                    _rowValues2(6) =
                        ListSamples.FormatNumberValue(_aicValue, _formatCodes(13))

                    ' Varin and VarOut are used as indexes into _context.Model.Terms, so every
                    ' logged step needs them within that array's range.
                    _rowValues2(7) = _context.Model.Terms(_poisDetResults(CurrentVar).Varin).NameCase

                    If _poisDetResults(CurrentVar).Action <> 1 Then
                        _rowValues2(8) = _context.Model.Terms(_poisDetResults(CurrentVar).VarOut).NameCase
                    End If
                End If

                ' The numeric columns 3, 4 and 6 get Padding, and the remaining columns get 0.
                AutoReportModule.AppendValues(_rowValues2(1), 0, _rowValues2(2), 0, _rowValues2(3), Padding, _rowValues2(4), Padding, _rowValues2(5), 0, _rowValues2(6), Padding, _rowValues2(7), 0, _rowValues2(8), 0, Report, "", 0)
            Next

            AutoReportModule.ApplyKeepTogetherLayout(Report, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)

        End Sub

#End Region

    End Class
End Namespace
