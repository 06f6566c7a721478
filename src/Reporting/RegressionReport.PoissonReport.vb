' Writes three blocks of a Poisson regression result into the notes box and the `_header` report:
' a per-step fit table, a per-entry detail table, and the fitted equation as text. Each block adds
' a heading line to the notes, resets `HeaderCount`, writes title and column headings just before
' its first row, appends the rows, then applies the same keep-together layout. The subs share the
' class fields `_results`, `_header`, `_rowValues`, `_currentIndex` and `SummaryText` rather than
' passing values.
Namespace Reporting
    Partial Friend NotInheritable Class RegressionReport

        Private Sub WritePoissonReport()
            With _panel
                StyleMapper.AppendLine(.RichTextBox_Notes, StringTable.ReadString(1267981))
            End With

            ' `HeaderCount` is incremented on every row, so the heading block below runs only on
            ' the first pass of the loop.
            HeaderCount = 0

            ' `_amplitude` carries the previous row's R2; starting it at zero makes the first
            ' change equal that row's own R2.
            _amplitude = 0

            ' When `SSMaxVars` is below 1 the loop body never runs, so no headings or rows are
            ' written, but the layout call after the loop still runs.
            For _currentIndex = 1 To _results.SSMaxVars
                If HeaderCount = 0 Then
                    ChartHelpers.PollForCancel()
                    AutoReportModule.SetReportTitleOnly(StringTable.ReadString(659230), 0, _header)
                    AutoReportModule.Invoke(StringTable.ReadString(990453), 0, "", 0, StringTable.ReadString(990513), 0, "", 0, _header)
                    AutoReportModule.Invoke(StringTable.ReadString(980053), 0, StringTable.ReadString(980064), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(259411), 0, _header)
                End If

                HeaderCount = HeaderCount + 1
                ' Re-dimensioning clears every slot each row; index 0 is never filled.
                ReDim _rowValues(5)
                _rowValues(1) = _results.PS(_currentIndex).NumTerms
                _rowValues(2) = _results.PS(_currentIndex).NumXs
                _rowValues(3) = ListSamples.FormatNumberValue(_results.PS(_currentIndex).R2, _results.Fmt(2))
                ' Worked example: R2 values 0.40 then 0.55 give changes of 0.40 and then 0.15.
                _residual = _results.PS(_currentIndex).R2 - _amplitude
                _amplitude = _results.PS(_currentIndex).R2
                _rowValues(4) = ListSamples.FormatNumberValue(_residual, _results.Fmt(2))

                AutoReportModule.AppendValues(_rowValues(1), 0, _rowValues(2), 0, _rowValues(3), _sampleCount, _rowValues(4), _sampleCount, _header, "", 0)
            Next
            AutoReportModule.ApplyKeepTogetherLayout(_header, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
        End Sub
        Private Sub AddPoissonDetailRows()
            With _panel
                StyleMapper.AppendLine(.RichTextBox_Notes, StringTable.ReadString(1268024))
            End With

            HeaderCount = 0

            For _currentIndex = 1 To _results.iPD
                If HeaderCount = 0 Then
                    ChartHelpers.PollForCancel()
                    AutoReportModule.SetReportTitleOnly(StringTable.ReadString(659279), 0, _header)
                    Dim rprt As Reporting2.RulerType
                    ' Sets seven tab stops, one per value column in the rows below, before they
                    ' are applied to the header.
                    AutoReportModule.SetTabs(rprt, 7, 0.5, 1.5, 2.1, 2.6, 3.5, 3.6, 6, 0, 0, 1, 1, 1, 0, 0)
                    AutoReportModule.ApplyRulerJustifications(rprt, _header)
                    AutoReportModule.Invoke("", 0, "", 0, StringTable.ReadString(990453), 0, "", 0, "", 0, StringTable.ReadString(990488), 0, "", 0, _header)
                    AutoReportModule.Invoke(StringTable.ReadString(829292), 0, StringTable.ReadString(856164), 0, StringTable.ReadString(980053), 0, StringTable.ReadString(980064), 0, StringTable.ReadString(656345), 0, StringTable.ReadString(856239), 0, StringTable.ReadString(856254), 0, _header)
                End If

                HeaderCount = HeaderCount + 1
                ' Because the array is cleared, column 5 stays blank when `SSTotal` is not
                ' positive, and column 7 stays blank when `Action` is 1.
                ReDim _rowValues(7)

                ' The entry number is offset by `Intercept`; with `Intercept` = 1, the first entry
                ' is shown as 0.
                _rowValues(1) = _currentIndex - _results.Mdl.Intercept

                ' A positive `Varin` is used as an index into `Terms` for the name column; the
                ' entry whose offset number is zero shows zero in both count columns.
                If _results.PD(_currentIndex).Varin > 0 Then
                    _rowValues(6) = _results.Mdl.Terms(_results.PD(_currentIndex).Varin).NameCase

                    If _currentIndex - _results.Mdl.Intercept = 0 Then
                        _rowValues(3) = CStr(0)
                        _rowValues(4) = CStr(0)
                    Else
                        _rowValues(3) = _results.PD(_currentIndex).NumTerms
                        _rowValues(4) = _results.PD(_currentIndex).MX
                    End If
                Else
                    ' Entries without a positive `Varin` get a fixed label and the values 1 and 0.
                    _rowValues(6) = StringTable.ReadString(341265)
                    _rowValues(3) = 1
                    _rowValues(4) = 0
                End If

                ' For any `Action` other than 1, column 7 also receives the name of the term
                ' indexed by `VarOut`.
                If _results.PD(_currentIndex).Action = 1 Then
                    _rowValues(2) = StringTable.ReadString(490193)
                Else
                    _rowValues(2) = StringTable.ReadString(980071)
                    _rowValues(7) = _results.Mdl.Terms(_results.PD(_currentIndex).VarOut).NameCase
                End If

                ' R2 is formatted only when `SSTotal` is positive.
                If _results.SSTotal > 0.0# Then
                    _rowValues(5) = ListSamples.FormatNumberValue(_results.PD(_currentIndex).R2, _results.Fmt(2))
                End If

                ' first column is the entry number
                ' second column explains the last variable added
                AutoReportModule.AppendValues(_rowValues(1), 0, _rowValues(2), _sampleCount, _rowValues(3), _sampleCount, _rowValues(4), _sampleCount, _rowValues(5), 0, _rowValues(6), _sampleCount, _rowValues(7), _sampleCount, _header, "", 0)
            Next
            AutoReportModule.ApplyKeepTogetherLayout(_header, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
        End Sub
        Private Sub WriteCoefficientSummary()

            ''////////////////////////////////////////
            ''// Estimates of the coefficients
            ''////////////////////////////////////////
            SummaryText = ""

            ' Positions run from `NoInt` to `NAX`, and each is mapped through `Indices` to a
            ' coefficient index.
            For _rowIndex = _results.Mdl.NoInt To _results.NAX
                _currentIndex = _results.Indices(_rowIndex)

                ' Index 0 replaces the text with the bare coefficient. Later terms append a sign
                ' separator, the absolute coefficient, another separator and the label. For
                ' example, coefficients 2 and -0.5 give "2", then the negative separator, "0.5"
                ' and the label.
                If _currentIndex = 0 Then
                    SummaryText = CStr(_results.Mat.Beta(_currentIndex)) 'intercept
                ElseIf Len(SummaryText) = 0 Then
                    SummaryText = _results.Mat.Beta(_currentIndex).ToString() & StringTable.ReadString(1149670) & _results.Mdl.XLab(_currentIndex)
                Else
                    If _results.Mat.Beta(_currentIndex) >= 0.0# Then
                        SummaryText = SummaryText & StringTable.ReadString(293499) & _results.Mat.Beta(_currentIndex).ToString() & StringTable.ReadString(1149670) & _results.Mdl.XLab(_currentIndex) ' var. name
                    Else
                        SummaryText = SummaryText & StringTable.ReadString(1753) & Math.Abs(_results.Mat.Beta(_currentIndex)).ToString() & StringTable.ReadString(1149670) & _results.Mdl.XLab(_currentIndex) ' var. name
                    End If
                End If
            Next _rowIndex
            ' The same heading text goes to the notes and to the report title.
            Dim strAns As String = StringTable.ReadString(656202)
            With _panel
                StyleMapper.AppendLine(.RichTextBox_Notes, strAns)
            End With

            HeaderCount = 0

            AutoReportModule.SetReportTitleOnly(strAns, 0, _header)
            ' The first row holds the response label, taken from `VLab` at `YPos`, plus a suffix;
            ' the second row holds the built equation.
            AutoReportModule.WriteRow3(
                _results.Mdl.VLab(_results.YPos) & StringTable.ReadString(481406),
                0, _header, False, False, "", StringTable.ReadString(50523), 0)
            AutoReportModule.WriteRow3(
                SummaryText,
                0, _header, False, False, "", StringTable.ReadString(50523), 0)
            ' The text is cleared after use so it does not carry into later output.
            SummaryText = ""
            AutoReportModule.ApplyKeepTogetherLayout(_header, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
        End Sub
    End Class
End Namespace
