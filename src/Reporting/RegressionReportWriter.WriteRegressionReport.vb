' Writes one of five per-observation regression listings into the report, chosen by _columnIndex:
' predicted values with two kinds of range bounds, residuals with percent error, influence
' diagnostics, or robust-fit weights. After a progress note and a size check against
' GlobalSettings.DefaultRowHeight, it writes a section list. It then walks every observation, has
' RegressionCalculations.ComputeObservationStats fill _currentRow, keeps rows that pass the mode's
' filter, and hands their formatted cells to AutoReportModule.AppendValues.
' ModelBuilder2.ResetRulers sets up the header only when the first row passes, tracked by
' _headerWritten, and a final ApplyKeepTogetherLayout call lays out the _headerState block.
Option Strict Off
Option Explicit On


Namespace Reporting
Partial Friend NotInheritable Class RegressionReportWriter

    ''' <summary>
    ''' Works through class fields rather than parameters: _columnIndex picks the mode, _modelResult
    ''' supplies the fitted data and number formats, and _rowIndex, _currentRow and _rowValues2 are
    ''' overwritten for each observation.
    ''' </summary>
    Private Sub WriteRegressionReport()

        StyleMapper.AppendLine(_panel.RichTextBox_Notes, StringTable.ReadString(587069))

        ' Mode 5 only lists rows whose weight is at or below Rob.WCut, so its estimated size is
        ' Nobs scaled by WCut; 200 observations with WCut 0.5 give 100, which is compared to
        ' DefaultRowHeight. Other modes compare the full Nobs. A listing judged too large stops
        ' here, after the note line.
        If _columnIndex = 5 Then
            If _modelResult.Nobs * _modelResult.Rob.WCut > GlobalSettings.DefaultRowHeight Then
                Exit Sub
            End If
        Else
            If _modelResult.Nobs > GlobalSettings.DefaultRowHeight Then
                Exit Sub
            End If
        End If
        ' Cleared before the loop so that the first row passing the filter triggers ResetRulers;
        ' if no row passes, no header is set up.
        _headerWritten = 0
        ' Each mode passes its own pair of ids to WriteSectionList, and mode 5 repeats 172. A
        ' _columnIndex outside 1 to 5 writes no section list and no rows, but the layout call at
        ' the end still runs.
        Select Case _columnIndex
            Case 1
                AutoReportModule.WriteSectionList(149, 95, _lineCount, _sections)
            Case 2
                AutoReportModule.WriteSectionList(150, 96, _lineCount, _sections)
            Case 3
                AutoReportModule.WriteSectionList(134, 103, _lineCount, _sections)
            Case 4
                AutoReportModule.WriteSectionList(151, 106, _lineCount, _sections)
            Case 5
                AutoReportModule.WriteSectionList(172, 172, _lineCount, _sections)
        End Select
        ' A zero flag is set to 2 on the shared model result before any stats are computed, so the
        ' change stays after this method returns.
        If _modelResult.DfBetasFlag = 0 Then
            _modelResult.DfBetasFlag = 2
        End If
        For _rowIndex = 1 To _modelResult.Nobs
            ' Every hundredth row, such as 100 and 200, allows a cancel and appends a progress
            ' line with the current row and the total.
            If _rowIndex Mod 100 = 0 Then
                ChartHelpers.PollForCancel()
                StyleMapper.AppendLine(_panel.RichTextBox_Notes, StringTable.ReadString(931342) & _rowIndex & StringTable.ReadString(278327) & _modelResult.Nobs)
            End If
            ' RowUsed maps the loop position to a stored row number. That number is passed to
            ' ComputeObservationStats, and its absolute value is printed in the first cell.
            _bootstrapCount = _modelResult.ArrayData.RowUsed(_rowIndex)
            RegressionCalculations.ComputeObservationStats(_bootstrapCount, _currentRow, _modelResult)
            ' A fresh array for each row keeps any cell skipped by a condition below empty,
            ' instead of holding the previous row's value. Slot 0 is never used, and only mode 4
            ' uses slot 7.
            _rowValues2 = New Object(7) {}
            Select Case _columnIndex
                Case 1
                    ' Every row is listed when AllRows is 1. Otherwise only rows whose Actual
                    ' equals -1.7E+308 are listed. VB's Or evaluates both sides.
                    If _modelResult.AllRows = 1 Or _currentRow.Actual = -1.7E+308 Then
                        If _headerWritten = 0 Then ModelBuilder2.ResetRulers(1, _columnIndex, _headerState, _rulers, _labels, _modelResult)
                        _headerWritten = _headerWritten + 1
                        _rowValues2(1) = Math.Abs(_bootstrapCount)
                        _rowValues2(2) = ListSamples.FormatNumberValue(_currentRow.Actual, _modelResult.FmtY)
                        _rowValues2(3) = ListSamples.FormatNumberValue(_currentRow.ObservationData.Predicted, _modelResult.FmtY)
                        _rowValues2(4) = ListSamples.FormatNumberValue(_currentRow.ObservationData.RangeBounds.SE, _modelResult.FmtY)
                        _rowValues2(5) = ListSamples.FormatNumberValue(_currentRow.ObservationData.RangeBounds.Lower, _modelResult.FmtY)
                        _rowValues2(6) = ListSamples.FormatNumberValue(_currentRow.ObservationData.RangeBounds.Upper, _modelResult.FmtY)
                        AutoReportModule.AppendValues((_rowValues2(1)), (_doubleFlag), (_rowValues2(2)), (_doubleFlag), (_rowValues2(3)), (_doubleFlag), (_rowValues2(4)), (_doubleFlag), (_rowValues2(5)), (_doubleFlag), (_rowValues2(6)), (_doubleFlag), _headerState, "", 0)
                    End If
                Case 2
                    If _modelResult.AllRows = 1 Or _currentRow.Actual = -1.7E+308 Then
                        If _headerWritten = 0 Then ModelBuilder2.ResetRulers(1, _columnIndex, _headerState, _rulers, _labels, _modelResult)
                        _headerWritten = _headerWritten + 1
                        _rowValues2(1) = Math.Abs(_bootstrapCount)
                        _rowValues2(2) = ListSamples.FormatNumberValue(_currentRow.Actual, _modelResult.FmtY)
                        _rowValues2(3) = ListSamples.FormatNumberValue(_currentRow.ObservationData.Predicted, _modelResult.FmtY)
                        ' Same as mode 1, except that the bounds come from RangeLimits instead of
                        ' RangeBounds.
                        _rowValues2(4) = ListSamples.FormatNumberValue(_currentRow.ObservationData.RangeLimits.SE, _modelResult.FmtY)
                        _rowValues2(5) = ListSamples.FormatNumberValue(_currentRow.ObservationData.RangeLimits.Lower, _modelResult.FmtY)
                        _rowValues2(6) = ListSamples.FormatNumberValue(_currentRow.ObservationData.RangeLimits.Upper, _modelResult.FmtY)
                        AutoReportModule.AppendValues((_rowValues2(1)), (_doubleFlag), (_rowValues2(2)), (_doubleFlag), (_rowValues2(3)), (_doubleFlag), (_rowValues2(4)), (_doubleFlag), (_rowValues2(5)), (_doubleFlag), (_rowValues2(6)), (_doubleFlag), _headerState, "", 0)
                    End If
                Case 3
                    If _modelResult.AllRows = 1 Or _currentRow.Actual = -1.7E+308 Then
                        If _headerWritten = 0 Then ModelBuilder2.ResetRulers(1, _columnIndex, _headerState, _rulers, _labels, _modelResult)
                        _headerWritten = _headerWritten + 1
                        _rowValues2(1) = Math.Abs(_bootstrapCount)
                        _rowValues2(2) = ListSamples.FormatNumberValue(_currentRow.Actual, _modelResult.FmtY)
                        _rowValues2(3) = ListSamples.FormatNumberValue(_currentRow.ObservationData.Predicted, _modelResult.FmtY)
                        _rowValues2(4) = ListSamples.FormatNumberValue(_currentRow.ObservationData.Residual, _modelResult.FmtY)
                        ' The sixth cell holds the square root of Variance and stays empty when
                        ' Variance is negative.
                        If _currentRow.ObservationData.Variance >= 0 Then
                            _rowValues2(6) = ListSamples.FormatNumberValue(Math.Sqrt(Math.Abs(_currentRow.ObservationData.Variance)), _modelResult.FmtY)
                        End If
                        ' Percent error needs |Actual| above ChartScale, which keeps the division
                        ' away from zero or near-zero divisors, and needs neither value to equal
                        ' -1.7E+308. With Residual -3 and Actual 60 the cell holds 5 before it is
                        ' formatted. When the test fails, the fifth cell stays empty.
                        If Math.Abs(_currentRow.Actual) > GlobalSettings.ChartScale And _currentRow.Actual <> -1.7E+308 And _currentRow.ObservationData.Residual <> -1.7E+308 Then
                            _rowValues2(5) = Math.Abs(_currentRow.ObservationData.Residual / _currentRow.Actual) * 100
                            ' The numeric percent is replaced in the same slot by its text form,
                            ' using FmtT rather than FmtY.
                            _rowValues2(5) = ListSamples.FormatNumberValue(_rowValues2(5), _modelResult.FmtT)
                        End If
                        AutoReportModule.AppendValues((_rowValues2(1)), (_doubleFlag), (_rowValues2(2)), (_doubleFlag), (_rowValues2(3)), (_doubleFlag), (_rowValues2(4)), (_doubleFlag), (_rowValues2(5)), (_doubleFlag), (_rowValues2(6)), (_doubleFlag), _headerState, "", 0)
                    End If
                Case 4
                    ' Apart from AllRows, a row is listed only when |RStudent| exceeds 2. The
                    ' inequality test is needed because the absolute value of -1.7E+308 would also
                    ' pass the first test.
                    If _modelResult.AllRows = 1 Or (Math.Abs(_currentRow.ObservationData.RStudent) > 2 And _currentRow.ObservationData.RStudent <> -1.7E+308) Then
                        If _headerWritten = 0 Then ModelBuilder2.ResetRulers(1, _columnIndex, _headerState, _rulers, _labels, _modelResult)
                        _headerWritten = _headerWritten + 1
                        _rowValues2(1) = Math.Abs(_bootstrapCount)
                        ' All six diagnostics share the FmtCorr format, unlike the FmtY values in
                        ' the other modes.
                        _rowValues2(2) = ListSamples.FormatNumberValue(_currentRow.ObservationData.StandardizedResidual, _modelResult.FmtCorr)
                        _rowValues2(3) = ListSamples.FormatNumberValue(_currentRow.ObservationData.RStudent, _modelResult.FmtCorr)
                        _rowValues2(4) = ListSamples.FormatNumberValue(_currentRow.ObservationData.HatDiagonal, _modelResult.FmtCorr)
                        _rowValues2(5) = ListSamples.FormatNumberValue(_currentRow.ObservationData.CooksD, _modelResult.FmtCorr)
                        _rowValues2(6) = ListSamples.FormatNumberValue(_currentRow.ObservationData.Dffits, _modelResult.FmtCorr)
                        _rowValues2(7) = ListSamples.FormatNumberValue(_currentRow.ObservationData.CovRatio, _modelResult.FmtCorr)
                        ' This mode passes seven value-flag pairs to AppendValues instead of six.
                        AutoReportModule.AppendValues((_rowValues2(1)), (_doubleFlag), (_rowValues2(2)), (_doubleFlag), (_rowValues2(3)), (_doubleFlag), (_rowValues2(4)), (_doubleFlag), (_rowValues2(5)), (_doubleFlag), (_rowValues2(6)), (_doubleFlag), (_rowValues2(7)), (_doubleFlag), _headerState, "", 0)
                    End If
                Case 5
                    ' There is no AllRows override here. Only rows with Weight at or below
                    ' Rob.WCut appear, which matches the size estimate made before the loop.
                    If _currentRow.Weight <= _modelResult.Rob.WCut Then
                        If _headerWritten = 0 Then ModelBuilder2.ResetRulers(1, _columnIndex, _headerState, _rulers, _labels, _modelResult)
                        _headerWritten = _headerWritten + 1
                        _rowValues2(1) = Math.Abs(_bootstrapCount)
                        _rowValues2(2) = ListSamples.FormatNumberValue(_currentRow.Actual, _modelResult.FmtY)
                        _rowValues2(3) = ListSamples.FormatNumberValue(_currentRow.ObservationData.Predicted, _modelResult.FmtY)
                        _rowValues2(4) = ListSamples.FormatNumberValue(_currentRow.ObservationData.Residual, _modelResult.FmtY)
                        ' The weight uses FmtPr, and the fifth cell gets the same guarded percent
                        ' error as mode 3.
                        _rowValues2(6) = ListSamples.FormatNumberValue(_currentRow.Weight, _modelResult.FmtPr)
                        If Math.Abs(_currentRow.Actual) > GlobalSettings.ChartScale And _currentRow.Actual <> -1.7E+308 And _currentRow.ObservationData.Residual <> -1.7E+308 Then
                            _rowValues2(5) = Math.Abs(_currentRow.ObservationData.Residual / _currentRow.Actual) * 100
                            _rowValues2(5) = ListSamples.FormatNumberValue(_rowValues2(5), _modelResult.FmtT)
                        End If
                        AutoReportModule.AppendValues((_rowValues2(1)), (_doubleFlag), (_rowValues2(2)), (_doubleFlag), (_rowValues2(3)), (_doubleFlag), (_rowValues2(4)), (_doubleFlag), (_rowValues2(5)), (_doubleFlag), (_rowValues2(6)), (_doubleFlag), _headerState, "", 0)
                    End If
            End Select
        Next _rowIndex

        ' Runs once after the loop, even when no row was appended. It applies the keep-together
        ' layout to the block in _headerState using fixed left alignment, double precision and
        ' fixed spacing values.
        AutoReportModule.ApplyKeepTogetherLayout(_headerState, MatrixPrintHelpers.Defaults.Left, False, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double, 1.0!, 0.25!, 0.5!, 1, 0.5!, 0.5!, 0.5!, 0.5!, 0.25!, 0.25!, 0.25!, 0.5!, 0.5!)

    End Sub

End Class
End Namespace
