' Writes three sections of a regression report into the shared _reportTable: per-variable
' descriptive statistics, a correlation matrix, and coefficient estimates with an optional
' single-line equation of the coefficients. Each section first appends a note line to the panel's
' notes box, then adds header and data rows through AutoReportModule and finishes with a layout
' call. The methods reuse the class fields _currentIndex, _printedRowCount and _rowValues. Each
' method resets or re-dimensions those fields before using them, so one method's leftovers do not
' carry into the next.
Namespace Reporting
    Partial Friend NotInheritable Class RegressionReportBuilder

        Private Sub WriteMeanTable()

            StyleMapper.AppendLine(_panelForm.RichTextBox_Notes, StringTable.ReadString(715283))

            ' Resetting the counter makes the header block below print once, before the first row
            ' only. The counter is then incremented after each row.
            _printedRowCount = 0

            For _currentIndex = 1 To _modelResults.MC

                ' ReDim clears the array to indices 0 to 6. Index 0 is never filled, and slots 1
                ' to 6 match the 6 columns passed to AddModelRow.
                ReDim _rowValues(6)

                If _printedRowCount = 0 Then
                    AutoReportModule.SetReportTitleOnly(StringTable.ReadString(203830), 0, _reportTable)
                    AutoReportModule.Invoke("", 0, "", 0, "", 0, StringTable.ReadString(130270), 0, _reportTable)
                    AutoReportModule.Invoke(StringTable.ReadString(294197), 0, StringTable.ReadString(623568), 0, StringTable.ReadString(207229), 0, StringTable.ReadString(837615), 0, StringTable.ReadString(83264), 0, StringTable.ReadString(83279), 0, _reportTable)
                End If

                _rowValues(1) = _modelResults.Mdl.XLab(_currentIndex)
                _rowValues(2) = _modelResults.N
                _rowValues(3) = ListSamples.FormatNumberValue(_modelResults.CO.Mean(_currentIndex), _modelResults.FmtMean)

                ' The cell is the square root of the stored CO.SD value divided by N - 1. For
                ' example, a stored value of 18 with N = 10 gives Sqrt(18 / 9), about 1.414. The
                ' guard avoids dividing by zero when N is 1. When the guard fails, the cell gets
                ' the -1.7E+308 marker, the same value WriteBetaEstimates tests for in t values.
                If _modelResults.CO.SD(_currentIndex) > 0 And _modelResults.N > 1 Then
                    _rowValues(4) = ListSamples.FormatNumberValue(Math.Sqrt(Math.Abs(_modelResults.CO.SD(_currentIndex) / (_modelResults.N - 1))), _modelResults.FmtMean)
                Else
                    _rowValues(4) = -1.7E+308
                End If

                ' Min and max go into the row unformatted, unlike the mean and SD cells.
                _rowValues(5) = _modelResults.CO.Min(_currentIndex)
                _rowValues(6) = _modelResults.CO.Max(_currentIndex)

                AutoReportModule.AddModelRow(6, _modelResults.SkipChars, _rowValues, _zeroValue, _reportTable)

                _printedRowCount += 1

            Next

            AutoReportModule.ApplyKeepTogetherLayout(_reportTable, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)

        End Sub

        ''' <summary>
        ''' Configures the shared _matrixPrinter and passes it Mat.Corr, an MC by MC matrix, with
        ''' the variable label arrays.
        ''' </summary>
        Private Sub WriteCorrelationTable()

            StyleMapper.AppendLine(_panelForm.RichTextBox_Notes, StringTable.ReadString(983737))

            AutoReportModule.WriteSectionList(156, 12, _sectionStyle, _sectionLists)

            ' Reserves MC rows plus 4 more. For example, 5 variables reserve 9 rows.
            GlobalSettings.CurrentSheetFormat.ExtraRows = 4 + _modelResults.MC

            ' Options left from any earlier use of _matrixPrinter are cleared before the
            ' properties below are set.
            MatrixPrintHelpers.ResetPrintOptions(_matrixPrinter)

            _matrixPrinter.Page = _reportTable.Ptt
            _matrixPrinter.SectionTitle = StringTable.ReadString(607088)
            _matrixPrinter.Dbl = _zeroValue
            _matrixPrinter.MaxColumns = 4

            ' Each of the MaxColumns columns gets the correlation format.
            For _currentIndex = 1 To _matrixPrinter.MaxColumns
                _matrixPrinter.ColFormat(_currentIndex) = _modelResults.FmtCorr
            Next

            _matrixPrinter.NumHeaders = 2
            _matrixPrinter.BoldHeaders = -1
            _matrixPrinter.UnderlineHeaders = -1
            _matrixPrinter.BoldRowLabels = -1
            _matrixPrinter.MatFormat = 0
            _matrixPrinter.NumRows = _modelResults.MC
            _matrixPrinter.NumColumns = _modelResults.MC
            _matrixPrinter.MaxRows = GlobalSettings.CurrentSheetFormat.MaxRowCount
            ' Cloning gives the label ruler and the data ruler separate objects, so neither shares
            ' state with _rulers(14) or with the other.
            _matrixPrinter.LabelRuler = CType(_rulers(14).Clone(), Reporting2.RulerType)
            _matrixPrinter.DataRuler = CType(_rulers(14).Clone(), Reporting2.RulerType)

            AutoReportModule.FillMatrixTable(0, _matrixPrinter, _modelResults.Mat.Corr, _modelResults.Mdl.XLab, _modelResults.Mdl.XLab2, _modelResults.Mdl.XLab1, _reportTable, MatrixPrintHelpers.Defaults.Center)

        End Sub

        ''' <summary>
        ''' Walks model positions from Mdl.NoInt to NAX and maps each through Indices to a
        ''' coefficient index, one table row per position.
        ''' </summary>
        Private Sub WriteBetaEstimates()

            StyleMapper.AppendLine(_panelForm.RichTextBox_Notes, StringTable.ReadString(1268065))

            _printedRowCount = 0
            _modelResults.df = _modelResults.DFe
            _betaSummaryText = ""

            For _variableIndex = _modelResults.Mdl.NoInt To _modelResults.NAX

                _currentIndex = _modelResults.Indices(_variableIndex)

                If _printedRowCount = 0 Then
                    AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1268140), 0, _reportTable)
                    AutoReportModule.Invoke("", 0, StringTable.ReadString(204492), 0, StringTable.ReadString(130270), 0, StringTable.ReadString(1268201), 0, "", 0, "", 0, _reportTable)
                    AutoReportModule.Invoke(StringTable.ReadString(856006), 0, StringTable.ReadString(847827), 0, StringTable.ReadString(294830), 0, "", 0, "", 0, StringTable.ReadString(822485), 0, _reportTable)
                    AutoReportModule.Invoke(StringTable.ReadString(294197), 0, StringTable.ReadString(924458), 0, StringTable.ReadString(924467), 0, StringTable.ReadString(924420), 0, StringTable.ReadString(828110), 0, StringTable.ReadString(918874) & _modelResults.AlphaTestsStr & StringTable.ReadString(244240), 0, If(_modelResults.ComputePower > 0, StringTable.ReadString(920021), ""), 0, _reportTable)
                End If

                _printedRowCount += 1

                _significanceMark = ""
                ' A mark is set only when the t value is not the -1.7E+308 marker. For example, a
                ' p value of 0.03 against AlphaTests = 0.05 gets the first mark, and 0.20 gets the
                ' second.
                If _modelResults.Mat.TvBeta(_currentIndex) <> -1.7E+308 Then
                    If _modelResults.Mat.TpBeta(_currentIndex) <= _modelResults.AlphaTests Then
                        _significanceMark = StringTable.ReadString(202321)
                    Else
                        _significanceMark = StringTable.ReadString(202328)
                    End If
                End If

                ' Eight slots are allocated but only 1 to 6 are filled, so slot 7 stays empty in
                ' the 7-column row.
                ReDim _rowValues(7)
                _rowValues(1) = _modelResults.Mdl.XLab(_currentIndex)
                _rowValues(2) = ListSamples.FormatNumberValue(_modelResults.Mat.Beta(_currentIndex), _modelResults.FmtBeta)
                _rowValues(3) = ListSamples.FormatNumberValue(_modelResults.Mat.SeBeta(_currentIndex), _modelResults.FmtBeta)
                _rowValues(4) = ListSamples.FormatNumberValue(_modelResults.Mat.TvBeta(_currentIndex), _modelResults.FmtT)
                _rowValues(5) = ListSamples.FormatNumberValue(_modelResults.Mat.TpBeta(_currentIndex), _modelResults.FmtPr)
                _rowValues(6) = _significanceMark

                AutoReportModule.AddModelRow(7, _modelResults.SkipChars, _rowValues, _zeroValue, _reportTable)

                ' The first value of panel object 242 switches on building the equation text.
                If _panelObjects(242).V(0) <> 0 Then
                    ' Coefficient index 0 is written as a bare value with no label. Any other
                    ' index that starts the text gets its label appended after string 195739.
                    If _currentIndex = 0 Then
                        _betaSummaryText = CStr(_modelResults.Mat.Beta(_currentIndex))
                    ElseIf Len(_betaSummaryText) = 0 Then
                        _betaSummaryText = CStr(_modelResults.Mat.Beta(_currentIndex)) & StringTable.ReadString(195739) & _modelResults.Mdl.XLab(_currentIndex)
                    Else
                        ' The string from entry 393449 is inserted ahead of a term only when its
                        ' coefficient is zero or positive. Negative coefficients follow the
                        ' previous term directly.
                        If _modelResults.Mat.Beta(_currentIndex) >= 0 Then
                            _betaSummaryText &= StringTable.ReadString(393449)
                        End If
                        _betaSummaryText = _betaSummaryText & CStr(_modelResults.Mat.Beta(_currentIndex)) & StringTable.ReadString(195739) & _modelResults.Mdl.XLab(_currentIndex)
                    End If
                End If

            Next

            ' Column 6 holds the significance mark and is left-justified, unlike the other
            ' columns.
            AutoReportModule.SetColumnJustificationAt(6, MatrixPrintHelpers.Defaults.Left, _reportTable)

            AutoReportModule.ApplyKeepTogetherLayout(_reportTable, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)

            ' The equation text becomes its own left-aligned block and is cleared after it is
            ' written.
            If _panelObjects(242).V(0) <> 0 Then
                AutoReportModule.SetReportTitleOnly(StringTable.ReadString(656202), 0, _reportTable)
                AutoReportModule.WriteTextLine(_betaSummaryText, 0, _reportTable, False, "", StringTable.ReadString(50523), 0)
                _betaSummaryText = ""
                AutoReportModule.ApplyKeepTogetherLayout(_reportTable, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
            End If

        End Sub

    End Class
End Namespace
