' Builds and prints one statistics table for the current report type (1 and 2 are per-group
' summary tables, 3 lists every case, 4 lists only the cases whose EndIndex equals _barCount).
' PrintSection picks the table size and title, then calls FillRecordGrid for type 4 or
' BuildTableData otherwise; both call FillHeaders to fill header row 1 and column 0 of
' _tableCells. PrintSection then configures _matPrintMode and hands _tableCells to
' AutoReportModule.PrintObjectMatrix. All of these methods share state through class fields,
' including loop counters such as _recordIndex, _columnIndex and _barCount, so the order of calls
' matters.
Namespace Reporting

    Friend NotInheritable Partial Class StatsReport

        Private Sub PrintSection()
            ' Case-listing reports (types 3 and 4) are skipped entirely when _caseCount exceeds
            ' GlobalSettings.DefaultRowHeight.
            If _reportType = 3 Or _reportType = 4 Then
                If _caseCount > GlobalSettings.DefaultRowHeight Then
                    Exit Sub
                End If
            End If
            MatrixPrintHelpers.ResetPrintOptions(_matPrintMode)
            ChartHelpers.PollForCancel()
            Select Case _reportType
                Case 1
                    ComputeSummaryTotals()
                    ' _tableColumnCount, and later the category counts in BuildTableData, depend
                    ' on _currentModel, so it is set here before the table is sized.
                    _currentModel = _baseRowCount
                    _matPrintMode.SectionTitle = _messages(10)
                    ' There is one row per variable, plus a final row that holds the per-group
                    ' case counts.
                    _tableRowCount = _variableCount + 1
                    _tableColumnCount = _currentModel
                Case 2
                    ComputeSummaryTotals()
                    ' This loop turns each accumulated _crossMatrix entry into Sqrt(value / (count
                    ' - 1)). For example, a value of 8 with a count of 3 gives Sqrt(4) = 2. Cells
                    ' with a count of 0 or 1 are set to 0 rather than dividing by zero.
                    For _currentVar = 1 To _variableCount
                        For _groupIndex = 1 To _currentModel
                            If _countMatrix(_groupIndex, _currentVar) > 1 Then
                                _crossMatrix(_groupIndex, _currentVar) = Math.Sqrt(_crossMatrix(_groupIndex, _currentVar) / (_countMatrix(_groupIndex, _currentVar) - 1))
                            Else
                                _crossMatrix(_groupIndex, _currentVar) = 0
                            End If
                        Next
                    Next
                    ChartHelpers.PollForCancel()
                    _currentModel = _baseRowCount
                    _matPrintMode.SectionTitle = _messages(14)
                    _tableRowCount = _variableCount + 1
                    _tableColumnCount = _currentModel
                Case 3
                    SaveMatrix()
                    _matPrintMode.SectionTitle = _messages(15)
                    _tableRowCount = _caseCount
                    ' Column 1 holds the case's EndIndex, and the remaining _currentModel columns
                    ' hold the computed values.
                    _tableColumnCount = _currentModel + 1
                Case 4
                    _matPrintMode.SectionTitle = _messages(20) & StringTable.ReadString(50523) & Format(_barCount, "")
                    _tableColumnCount = _currentModel + 1
            End Select
            StyleMapper.AppendLine(_reportForm.RichTextBox_Notes, _matPrintMode.SectionTitle)
            If _reportType = 4 Then
                FillRecordGrid()
            Else
                BuildTableData()
            End If
            ' This depends on _tableRowCount after the fill step has run, which matters for type
            ' 4.
            GlobalSettings.CurrentSheetFormat.ExtraRows = 8 + _tableRowCount
            _matPrintMode.SkipTotal = 1
            _matPrintMode.Page = _heOutput.Ptt
            _matPrintMode.Dbl = _decimalPlaces
            ' A second header row is printed only when _factorOffset is 2.
            If _factorOffset = 2 Then
                _matPrintMode.NumHeaders = 2
            Else
                _matPrintMode.NumHeaders = 1
            End If
            ' The value -1 is True in VB's integer representation.
            _matPrintMode.BoldHeaders = -1
            _matPrintMode.UnderlineHeaders = -1
            _matPrintMode.NumRows = _tableRowCount
            _matPrintMode.NumColumns = _tableColumnCount
            _matPrintMode.MaxRows = GlobalSettings.CurrentSheetFormat.MaxRowCount
            Select Case _reportType
                Case 1, 2
                    _matPrintMode.MaxColumns = 4
                    _matPrintMode.LabelRuler = _rulers(7)
                    _matPrintMode.DataRuler = _rulers(7)
                Case 3, 4
                    _matPrintMode.MaxColumns = 5
                    _matPrintMode.LabelRuler = _rulers(8)
                    _matPrintMode.DataRuler = _rulers(3)
            End Select
            _matPrintMode.RowsPerCell = 1
            _matPrintMode.UnderlineNextToLast = 0
            AutoReportModule.PrintObjectMatrix(_matPrintMode, _tableCells, _heOutput, MatrixPrintHelpers.Defaults.Left)
        End Sub

        ''' <summary>
        ''' Fills _tableCells with only the cases whose EndIndex equals _barCount. Rows are packed
        ''' together, starting at row 2 under the header, so a non-matching case leaves no gap in
        ''' the table.
        ''' </summary>
        Private Sub FillRecordGrid()
            ' ReDim takes upper bounds, so this allows _caseCount + 2 rows (0 through _caseCount +
            ' 1) and columns 0 through _tableColumnCount. That is the maximum possible if every
            ' case matches.
            ReDim _tableCells(_caseCount + 1, _tableColumnCount + 1 - 1)
            ChartHelpers.PollForCancel()
            FillHeaders()
            _matchCount = 0
            For _recordIndex = 1 To _caseCount
                ' Every 1000 records it polls for cancellation and writes a progress line to the
                ' notes box.
                If _recordIndex Mod 1000 = 0 Then
                    ChartHelpers.PollForCancel()
                    StyleMapper.AppendLine(_reportForm.RichTextBox_Notes, StringTable.ReadString(570508) & CStr(_recordIndex))
                End If
                If _caseRecords(_recordIndex).EndIndex = _barCount Then
                    _matchCount += 1
                    _caseLabel = _caseRecords(_recordIndex).Caption
                    If _labelColumn > 0 Then
                        _caseLabel = Format(_caseRecords(_recordIndex).Offset, "") & StringTable.ReadString(50523) & _caseLabel
                    End If
                    _caseIndex = _recordIndex
                    ' StandardizeValues and ComputeStandardError read _caseIndex and _varIndex, so
                    ' those fields must be set before each call.
                    StandardizeValues()
                    _tableCells(_matchCount + 1, 0) = _caseLabel
                    For _columnIndex = 1 To _tableColumnCount
                        If _columnIndex = 1 Then
                            _tableCells(_matchCount + 1, _columnIndex + 1 - 1) = _caseRecords(_recordIndex).EndIndex
                        Else
                            _varIndex = _columnIndex - 1
                            ComputeStandardError()
                            _tableCells(_matchCount + 1, _columnIndex + 1 - 1) = ListSamples.FormatNumberValue(_groupDistance, StringTable.ReadString(935199))
                        End If
                    Next
                End If
            Next
            ' The printed row count becomes the number of matches. If nothing matched it is forced
            ' to 1, so the printer gets an empty data row instead of zero rows.
            _tableRowCount = _matchCount
            _matPrintMode.BottomInfo1_1 = _messages(21) & StringTable.ReadString(566560) & Format(_matchCount, "")
            If _tableRowCount = 0 Then
                _tableRowCount = 1
            End If
        End Sub

        ''' <summary>
        ''' Fills _tableCells for report types 1 to 3, with data rows at _recordIndex + 1 and labels
        ''' in column 0.
        ''' </summary>
        Private Sub BuildTableData()
            ReDim _tableCells(_tableRowCount + 1, _tableColumnCount + 1 - 1)
            FillHeaders()
            ChartHelpers.PollForCancel()
            Select Case _reportType
                Case 1, 2
                    ' _categoryCounts(k) becomes the number of cases whose EndIndex is k. For
                    ' example, EndIndex values 1, 2, 2 with _currentModel 2 give counts 1 and 2.
                    ' This loop reuses the _barCount field as its counter, which overwrites its
                    ' previous value.
                    ReDim _categoryCounts(_currentModel)
                    For _barCount = 1 To _currentModel
                        For _recordIndex = 1 To _caseCount
                            If _caseRecords(_recordIndex).EndIndex = _barCount Then
                                _categoryCounts(_barCount) += 1
                            End If
                        Next
                    Next
            End Select
            For _recordIndex = 1 To _tableRowCount
                If _recordIndex Mod 1000 = 0 Then
                    ChartHelpers.PollForCancel()
                    StyleMapper.AppendLine(_reportForm.RichTextBox_Notes, StringTable.ReadString(570508) & CStr(_recordIndex))
                End If
                Select Case _reportType
                    Case 1, 2
                        ' Rows before the last show one variable each, and the last row is the
                        ' counts row.
                        If _recordIndex < _tableRowCount Then
                            _caseLabel = _variableLabels(_recordIndex)
                        Else
                            _caseLabel = _messages(12)
                        End If
                    Case 3
                        _caseLabel = _caseRecords(_recordIndex).Caption
                        If _labelColumn > 0 Then
                            _caseLabel = Format(_caseRecords(_recordIndex).Offset, "") & StringTable.ReadString(50523) & _caseLabel
                        End If
                        _caseIndex = _recordIndex
                        StandardizeValues()
                End Select
                _tableCells(_recordIndex + 1, 0) = _caseLabel
                For _columnIndex = 1 To _tableColumnCount
                    Select Case _reportType
                        Case 1
                            If _recordIndex < _tableRowCount Then
                                ' _meanMatrix and _crossMatrix are indexed (group, variable), so
                                ' groups become columns and variables become rows.
                                _tableCells(_recordIndex + 1, _columnIndex + 1 - 1) = _meanMatrix(_columnIndex, _recordIndex)
                            Else
                                _tableCells(_recordIndex + 1, _columnIndex + 1 - 1) = _categoryCounts(_columnIndex)
                            End If
                        Case 2
                            If _recordIndex < _tableRowCount Then
                                _tableCells(_recordIndex + 1, _columnIndex + 1 - 1) = _crossMatrix(_columnIndex, _recordIndex)
                            Else
                                _tableCells(_recordIndex + 1, _columnIndex + 1 - 1) = _categoryCounts(_columnIndex)
                            End If
                        Case 3
                            ' Column 1 shows the case's EndIndex. Each later column k shows
                            ' _groupDistance computed by ComputeStandardError for variable k - 1,
                            ' formatted as a number.
                            If _columnIndex = 1 Then
                                _tableCells(_recordIndex + 1, _columnIndex + 1 - 1) = _caseRecords(_recordIndex).EndIndex
                            Else
                                _varIndex = _columnIndex - 1
                                ComputeStandardError()
                                _tableCells(_recordIndex + 1, _columnIndex + 1 - 1) = ListSamples.FormatNumberValue(_groupDistance, StringTable.ReadString(935199))
                            End If
                    End Select
                Next
            Next
        End Sub

        ''' <summary>
        ''' Writes header row 1. The text for column 0 depends on the report type and on whether
        ''' _labelColumn is set.
        ''' </summary>
        Private Sub FillHeaders()
            Select Case _reportType
                Case 1, 2
                    _tableCells(1, 0) = _messages(13)
                Case 3, 4
                    If _labelColumn > 0 Then
                        _tableCells(1, 0) = _messages(18)
                    Else
                        _tableCells(1, 0) = _messages(17)
                    End If
            End Select
            For _columnIndex = 1 To _tableColumnCount
                Select Case _reportType
                    Case 1, 2
                        ' Types 1 and 2 number every column from 1. Types 3 and 4 give column 1 an
                        ' unnumbered header and number the other columns from 1 by subtracting
                        ' one.
                        _tableCells(1, _columnIndex + 1 - 1) = _messages(11) & Format(_columnIndex, "")
                    Case 3, 4
                        If _columnIndex = 1 Then
                            _tableCells(1, _columnIndex + 1 - 1) = _messages(11)
                        Else
                            _tableCells(1, _columnIndex + 1 - 1) = _messages(19) & Format(_columnIndex - 1, "")
                        End If
                End Select
            Next
            ChartHelpers.PollForCancel()
        End Sub

    End Class

End Namespace
