' Builds two sections of a model report in the shared report buffer _heResult from class fields
' (_parameters, _coxModel, _regressionRows, _formats, _rulers) that must be filled before either
' method runs. WriteRegressionRows scans _regressionRows from 1 to _parameters.EventColumn and
' prints one formatted line per qualifying row. It writes the section headers only just before the
' first such line. WriteModelSummary fills a two-sided label/value table, left side first and then
' right side, and emits it one line per row. Both methods finish with the same keep-together
' layout call.
Namespace Reporting
    Partial Friend NotInheritable Class CoxReportWriter

        Private Sub WriteRegressionRows()
            ' When EventColumn exceeds GlobalSettings.DefaultRowHeight, the whole section is
            ' skipped, including the section list and the final layout call.
            If _parameters.EventColumn > GlobalSettings.DefaultRowHeight Then
                Exit Sub
            End If

            AutoReportModule.WriteSectionList(14, 14, _sectionCount2, _sections)
            ' Both counters are class fields, so they must be reset here. _dimension holds the
            ' Row1 of the last printed row; starting at 0 means a first row whose Row1 is 0 is
            ' skipped.
            _printedCount = 0
            _dimension = 0

            For _currentRow = 1 To _parameters.EventColumn
                ' Cancellation is checked only every 50th row (50, 100, …) to keep the loop cheap.
                If _currentRow Mod 50 = 0 Then
                    ChartHelpers.PollForCancel()
                End If

                ' Re-creating the array clears all slots each pass, so a value that is absent for
                ' this row prints blank instead of carrying over the previous row's text.
                ReDim _rowValues(5)

                With _regressionRows(_currentRow)
                    ' Not binds only to the equality, so a row prints when its Row1 differs from
                    ' the last printed Row1 and DT is positive. Rows with DT <= 0 leave _dimension
                    ' unchanged.
                    If Not (_dimension = .Row1) And .DT > 0 Then
                        ' Headers are written once, before the first printed row; if no row
                        ' qualifies, no headers appear but the layout at the end is still applied.
                        If _printedCount = 0 Then
                            StyleMapper.AppendLine(_panel.RichTextBox_Notes, StringTable.ReadString(989532))
                            AutoReportModule.SetReportTitleOnly(StringTable.ReadString(666551), 0, _heResult)
                            AutoReportModule.ApplyRulerJustifications(_rulers(15), _heResult)
                            ' An extra piece of header text is inserted only when ThreadCount
                            ' equals 1.
                            AutoReportModule.Invoke("", 0, StringTable.ReadString(946142) & If(_parameters.ThreadCount <> 1, "", StringTable.ReadString(989603)) & StringTable.ReadString(633428), 0, "", 0, "", 0, "", 0, _heResult)
                            AutoReportModule.Invoke("", 0, StringTable.ReadString(828412), 0, StringTable.ReadString(828412), 0, StringTable.ReadString(938649), 0, "", 0, _heResult)
                            AutoReportModule.Invoke(StringTable.ReadString(193483), 0, StringTable.ReadString(225716), 0, StringTable.ReadString(938649), 0, StringTable.ReadString(971145), 0, StringTable.ReadString(579400), 0, _heResult)
                        End If

                        _printedCount = _printedCount + 1

                        ' Time uses format slot 8; every other column uses slot 5.
                        _rowValues(1) = ListSamples.FormatNumberValue(.Time, _formats(8))
                        ' A negative S0, H0 or Alpha is treated as missing, and that column stays
                        ' blank.
                        If .S0 >= 0 Then
                            _rowValues(2) = ListSamples.FormatNumberValue(.S0, _formats(5))
                        End If
                        If .H0 >= 0 Then
                            _rowValues(3) = ListSamples.FormatNumberValue(.H0, _formats(5))
                        End If
                        If .Alpha >= 0 Then
                            _rowValues(4) = ListSamples.FormatNumberValue(.Alpha, _formats(5))
                            ' Slot 5 holds the complement; for example, Alpha 0.05 gives 0.95.
                            _rowValues(5) = ListSamples.FormatNumberValue(1 - .Alpha, _formats(5))
                        End If

                        ' Slot 5 is passed before slot 4, so the complement appears before Alpha
                        ' in the printed line.
                        AutoReportModule.AppendValues(_rowValues(1), ValuePrecision, _rowValues(2), ValuePrecision, _rowValues(3), ValuePrecision, _rowValues(5), ValuePrecision, _rowValues(4), ValuePrecision, _heResult, "", 0)

                        ' Recorded only for printed rows, so consecutive rows sharing Row1 print
                        ' once.
                        _dimension = .Row1
                    End If
                End With
            Next

            AutoReportModule.ApplyKeepTogetherLayout(_heResult, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
        End Sub

        Private Sub WriteModelSummary()
            AutoReportModule.SetReportTitleOnly(StringTable.ReadString(635239), 0, _heResult)
            AutoReportModule.Invoke(StringTable.ReadString(449243), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(145154), 0, StringTable.ReadString(294819), 0, _heResult)

            Dim LeftRows, NumRows As Integer
            ' Rows 1–13 and columns 1–4 are used; index 0 stays empty. Columns 1–2 form the left
            ' label/value pairs and 3–4 the right pairs, sharing row numbers.
            Dim Table(13, 4) As String
            Dim I As Integer

            NumRows = 0
            LeftRows = 0

            NumRows = NumRows + 1
            Table(NumRows, 1) = StringTable.ReadString(626053)
            Table(NumRows, 2) = _parameters.Caption

            ' The output file name is shown only when MinSampleSize is positive; otherwise a fixed
            ' fallback string is used.
            If _parameters.MinSampleSize > 0 Then
                _summaryText = _parameters.OutputFile
            Else
                _summaryText = StringTable.ReadString(167297)
            End If
            NumRows = NumRows + 1
            Table(NumRows, 1) = StringTable.ReadString(626166)
            Table(NumRows, 2) = _summaryText

            If _parameters.ColumnCount > 0 Then
                _summaryText = _parameters.Footer
            Else
                _summaryText = StringTable.ReadString(167297)
            End If
            NumRows = NumRows + 1
            Table(NumRows, 1) = StringTable.ReadString(950651)
            Table(NumRows, 2) = _summaryText

            NumRows = NumRows + 1
            Table(NumRows, 1) = StringTable.ReadString(979025)
            ' The displayed figure is the sum of MaxRetries and Version.
            Table(NumRows, 2) = CStr(_parameters.MaxRetries + _parameters.Version)

            NumRows = NumRows + 1
            Table(NumRows, 1) = StringTable.ReadString(989622)
            Table(NumRows, 2) = CStr(_coxModel.NumActiveXs)

            NumRows = NumRows + 1
            Table(NumRows, 1) = StringTable.ReadString(989675)
            Table(NumRows, 2) = ListSamples.FormatNumberValue(_parameters.LowerBound, _formats(6))

            NumRows = NumRows + 1
            Table(NumRows, 1) = StringTable.ReadString(989716)
            ' Shows the iteration count and Step joined by a separator string.
            Table(NumRows, 2) = CStr(_coxModel.Iterations) & StringTable.ReadString(278327) & CStr(_parameters.Step)

            NumRows = NumRows + 1
            Table(NumRows, 1) = StringTable.ReadString(979193)
            Table(NumRows, 2) = ListSamples.FormatNumberValue(_parameters.Confidence, StringTable.ReadString(181898))

            NumRows = NumRows + 1
            Table(NumRows, 1) = StringTable.ReadString(979289)
            Table(NumRows, 2) = ListSamples.FormatNumberValue(_coxModel.Convergence, StringTable.ReadString(181898))

            ' The first text is chosen when Step does not exceed the iteration count; otherwise
            ' the alternative text is used.
            If _parameters.Step <= _coxModel.Iterations Then
                _summaryText = StringTable.ReadString(989779)
            Else
                _summaryText = StringTable.ReadString(979401)
            End If
            NumRows = NumRows + 1
            Table(NumRows, 1) = StringTable.ReadString(923592)
            Table(NumRows, 2) = _summaryText

            ' Values 0–4 share one label with different texts; 5 uses its own label plus Notes;
            ' any other value adds no left row.
            Select Case _parameters.Buffer
                Case 0
                    NumRows = NumRows + 1
                    Table(NumRows, 1) = StringTable.ReadString(979478)
                    Table(NumRows, 2) = StringTable.ReadString(5922)
                Case 1
                    NumRows = NumRows + 1
                    Table(NumRows, 1) = StringTable.ReadString(979478)
                    Table(NumRows, 2) = StringTable.ReadString(605834)
                Case 2
                    NumRows = NumRows + 1
                    Table(NumRows, 1) = StringTable.ReadString(979478)
                    Table(NumRows, 2) = StringTable.ReadString(28406)
                Case 3
                    NumRows = NumRows + 1
                    Table(NumRows, 1) = StringTable.ReadString(979478)
                    Table(NumRows, 2) = StringTable.ReadString(989874)
                Case 4
                    NumRows = NumRows + 1
                    Table(NumRows, 1) = StringTable.ReadString(979478)
                    Table(NumRows, 2) = StringTable.ReadString(461979)
                Case 5
                    NumRows = NumRows + 1
                    Table(NumRows, 1) = StringTable.ReadString(979503)
                    Table(NumRows, 2) = StringTable.ReadString(979436) & _parameters.Notes
            End Select

            ' The left count is saved, and NumRows restarts so the right-side pairs fill rows 1,
            ' 2, … beside the left ones.
            LeftRows = NumRows
            NumRows = 0

            NumRows = NumRows + 1
            Table(NumRows, 3) = StringTable.ReadString(923314)
            ' Sum of three counts; for example, 100 + 5 + 3 gives 108.
            Table(NumRows, 4) = CStr(_parameters.EventColumn + _parameters.ColumnWidth + _parameters.Indent)

            NumRows = NumRows + 1
            Table(NumRows, 3) = StringTable.ReadString(923510)
            Table(NumRows, 4) = CStr(_parameters.EventColumn)

            ' Or does not short-circuit, so both form properties are read. The row appears when
            ' either condition is true.
            If AppHost.ActiveDataFactory.GetActiveForm().FilterState.Enabled Or AppHost.ActiveDataFactory.GetActiveForm().GroupSettings.SetupComplete Then
                NumRows = NumRows + 1
                Table(NumRows, 3) = StringTable.ReadString(923356)
                Table(NumRows, 4) = CStr(_parameters.ColumnWidth)
            End If

            NumRows = NumRows + 1
            Table(NumRows, 3) = StringTable.ReadString(923430)
            Table(NumRows, 4) = CStr(_parameters.Indent)

            NumRows = NumRows + 1
            Table(NumRows, 3) = StringTable.ReadString(923391)
            Table(NumRows, 4) = CStr(_parameters.WeightColumn)

            NumRows = NumRows + 1
            Table(NumRows, 3) = StringTable.ReadString(989930)
            Table(NumRows, 4) = CStr(_parameters.GroupSize)

            NumRows = NumRows + 1
            Table(NumRows, 3) = StringTable.ReadString(989953)
            Table(NumRows, 4) = CStr(_parameters.ColumnOffset)

            ' Uses the same ColumnCount test as the left-side footer row, adding three right-side
            ' rows.
            If _parameters.ColumnCount > 0 Then
                NumRows = NumRows + 1
                Table(NumRows, 3) = StringTable.ReadString(978941)
                Table(NumRows, 4) = CStr(_parameters.Delta)

                NumRows = NumRows + 1
                Table(NumRows, 3) = StringTable.ReadString(989980)
                Table(NumRows, 4) = CStr(_parameters.Alpha2)

                NumRows = NumRows + 1
                Table(NumRows, 3) = StringTable.ReadString(990035)
                Table(NumRows, 4) = CStr(_parameters.Beta)
            End If

            ' The left side always has at least 10 rows and the right side at most 10, so every
            ' right pair is printed. Right cells left unset in an 11th row print as empty.
            For I = 1 To LeftRows
                AutoReportModule.WriteValues(Table(I, 1), Table(I, 2), Table(I, 3), Table(I, 4), _heResult, "", 0)
            Next I

            AutoReportModule.ScaleColumnSpacing(2, 2.0F, _heResult)
            ' Uses the same layout settings as the regression rows section.
            AutoReportModule.ApplyKeepTogetherLayout(_heResult, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
        End Sub
    End Class
End Namespace
