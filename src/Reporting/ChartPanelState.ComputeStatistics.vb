' Scans the sheet rows once and splits the visible ones in two. Rows accepted by EvaluateRowMatch
' go into Components, and rows that instead pass MatchesCriteriaInRange go into _compDataEntries,
' each with display labels. During the scan the X and XSim values of every accepted comparable
' entry are added into the Ratio fields of _adjustments and Records. Afterwards those sums are
' turned into the sample mean, standard deviation and coefficient of variation for each variable.
' When a run cannot produce statistics, the method stops early and leaves a StringTable message in
' _unitText.
Namespace Reporting
Partial Friend NotInheritable Class ChartPanelState

    Private Sub ComputeStatistics()

        ' _pageRowIndex and _colIndex hold the starting bounds of Components (10) and
        ' _compDataEntries (50), and both are passed to CollectValidRecordsWithSim along with
        ' their arrays.
        ReDim _extraItems(_sortOrder)
        _pageRowIndex = 10
        _colIndex = 50
        ReDim _compDataEntries(_colIndex)
        ReDim Components(_pageRowIndex)

        ' LabelCount and _maxComparables count the filled Components and _compDataEntries slots,
        ' and CollectValidRecordsWithSim receives them as the index to fill.
        LabelCount = 0
        _maxComparables = 0
        If _adjustmentMode <> 0 Then
            ' The matched and unmatched index lists are sized by _stackDepth because each row can
            ' add at most one entry to one of them.
            ReDim _indexArray(_stackDepth)
            _maxRecords = 0
            ReDim _countArray(_stackDepth)
            _extraCount = 0
        End If
        ' _currentIndex is a field, so CanShowRow, EvaluateRowMatch and the statistics loops below
        ' all read or reuse the same counter.
        For _currentIndex = 1 To _stackDepth

            '   Only display progress every 50th row.
            If (_currentIndex Mod 50) = 0 Then
                ' With _stackDepth = 120, notes are written at rows 50 and 100 only.
                StyleMapper.AppendLine(_panelForm.RichTextBox_Notes, StringTable.ReadString(977951) & CStr(_currentIndex))
            End If

            '   Determine if row is to be included
            If FilterEvaluator.CanShowRow(_currentIndex, True) Then
                ' _extraItems is refilled for every shown row, so every later read of it in this
                ' iteration sees the current row's column values.
                ProcDataHelpers.LoadRowValuesOrBlank(_currentIndex, _hitIndex, _pivotValues, _extraItems, _pendingCount)
                If EvaluateRowMatch(_currentIndex, _viewMode, _extraItems, _compNodeC, _lastError, _errorCode, _reportTexts, _reportValues, _exportPath, _exportFormat, _headerTexts, _headerValues2, _layoutMode, _compNodeA, _compCurrent) <> 0 Then
                    ' _selectedCount = 1 marks the record being collected as belonging to the
                    ' Components side. The else branch sets it to 0 before collecting into
                    ' _compDataEntries.
                    _selectedCount = 1
                    RecordFilter.CollectValidRecordsWithSim(_adjustmentSteps, _adjustments, LastRowIndex, Records, _extraItems, LabelCount, _pageRowIndex, Components, _revisionNumber, HasDates, _selectedCount)
                    ' A nonzero _revisionNumber after collection skips labelling, so the slot at
                    ' LabelCount is left as CollectValidRecordsWithSim set it.
                    If _revisionNumber = 0 Then
                        With Components(LabelCount)
                            .Row = _currentIndex
                            ReDim .Label(_entryCount)
                            ' Label(0) comes from the FirstRecord column when one is set. It falls
                            ' back to the row number when no column is set or when the value
                            ' equals -1.7E+308.
                            If FirstRecord.Columns > 0 Then
                                If IsNumeric(_extraItems(FirstRecord.Columns)) Then
                                    If _extraItems(FirstRecord.Columns) <> -1.7E+308 Then
                                        .Label(0) = ProcDataHelpers.FormatValue(_extraItems(FirstRecord.Columns), FirstRecord.Columns)
                                    Else
                                        .Label(0) = Trim(CStr(_currentIndex))
                                    End If
                                Else
                                    .Label(0) = ProcDataHelpers.FormatValue(_extraItems(FirstRecord.Columns), FirstRecord.Columns)
                                End If
                            Else
                                .Label(0) = Trim(CStr(_currentIndex))
                            End If
                            ' For labels 1 to _entryCount, a value equal to -1.7E+308 leaves that
                            ' label unset, with no row-number fallback.
                            For RowIndex = 1 To _entryCount
                                If IsNumeric(_extraItems(_compNodeList(RowIndex).Columns)) Then
                                    If _extraItems(_compNodeList(RowIndex).Columns) <> -1.7E+308 Then
                                        .Label(RowIndex) = ProcDataHelpers.FormatValue(_extraItems(_compNodeList(RowIndex).Columns), _compNodeList(RowIndex).Columns)
                                    End If
                                Else
                                    .Label(RowIndex) = ProcDataHelpers.FormatValue(_extraItems(_compNodeList(RowIndex).Columns), _compNodeList(RowIndex).Columns)
                                End If
                            Next RowIndex
                        End With
                    End If
                Else
                    _selectedCount = 0
                    ' The sheet value is read into _totalWidth only when a group-size bound is
                    ' set, because MatchesCriteriaInRange receives _totalWidth together with those
                    ' bounds.
                    If (_minGroupSize <> 0) Or (_maxGroupSize <> 0) Then
                        _selectedValue.Row = _currentIndex
                        _totalWidth = CDbl(ProcDataHelpers.GetSheetValue(_selectedValue))
                    End If
                    If RecordFilter.MatchesCriteriaInRange(_tickCount, _compNodeListB, _extraItems, _minGroupSize, _maxGroupSize, _leftOffset, _topOffset, _totalWidth) <> 0 Then
                        RecordFilter.CollectValidRecordsWithSim(_adjustmentSteps, _adjustments, LastRowIndex, Records, _extraItems, _maxComparables, _colIndex, _compDataEntries, _revisionNumber, HasDates, _selectedCount)
                        ' The LastRecord column supplies the SalePrice stored below. If it is not
                        ' numeric, the count is stepped back by one (only when _revisionNumber was
                        ' zero) and _revisionNumber becomes nonzero, so this row gets no labels
                        ' and adds nothing to the sums.
                        If IsNumeric(_extraItems(LastRecord.Columns)) Then
                            _cellPadding = CDbl(_extraItems(LastRecord.Columns))
                        Else
                            If _revisionNumber = 0 Then _maxComparables = _maxComparables - 1
                            _revisionNumber = _revisionNumber + 1
                        End If
                        If _revisionNumber = 0 Then
                            With _compDataEntries(_maxComparables)
                                .Row = _currentIndex
                                ReDim .Label(_entryCount)
                                If FirstRecord.Columns > 0 Then
                                    If IsNumeric(_extraItems(FirstRecord.Columns)) Then
                                        If _extraItems(FirstRecord.Columns) <> -1.7E+308 Then
                                            .Label(0) = ProcDataHelpers.FormatValue(_extraItems(FirstRecord.Columns), FirstRecord.Columns)
                                        Else
                                            .Label(0) = Trim(CStr(_currentIndex))
                                        End If
                                    Else
                                        .Label(0) = ProcDataHelpers.FormatValue(_extraItems(FirstRecord.Columns), FirstRecord.Columns)
                                    End If
                                Else
                                    .Label(0) = Trim(CStr(_currentIndex))
                                End If
                                For RowIndex = 1 To _entryCount
                                    If IsNumeric(_extraItems(_compNodeList(RowIndex).Columns)) Then
                                        If _extraItems(_compNodeList(RowIndex).Columns) <> -1.7E+308 Then
                                            .Label(RowIndex) = ProcDataHelpers.FormatValue(_extraItems(_compNodeList(RowIndex).Columns), _compNodeList(RowIndex).Columns)
                                        End If
                                    Else
                                        .Label(RowIndex) = ProcDataHelpers.FormatValue(_extraItems(_compNodeList(RowIndex).Columns), _compNodeList(RowIndex).Columns)
                                    End If
                                Next RowIndex
                                ' Days is set only when the sheet value is present, _monthlyRate
                                ' is nonzero, and the value is neither zero nor -1.7E+308.
                                ' Otherwise Days keeps whatever the entry already held.
                                If SubtitleFlag = 1 Then
                                    _selectedValue.Row = _currentIndex
                                    _totalWidth = CDbl(ProcDataHelpers.GetSheetValue(_selectedValue))
                                    If Not _selectedValue.IsMissing AndAlso ((_monthlyRate <> 0.0#) And (_totalWidth <> 0.0#) And (_totalWidth <> -1.7E+308)) Then
                                        .Days = _totalWidth
                                    End If
                                End If
                                ' CInt rounds to the nearest integer, so _scaleFactor = 1.5 and
                                ' _medianValue = 0.4 give CInt(18.4) = 18.
                                .Months = CInt(_scaleFactor * 12.0# + _medianValue)
                                .SalePrice = _cellPadding
                                ' These loops add this entry's values into Ratio, which holds a
                                ' running sum until it is divided by the comparable count after
                                ' the scan.
                                For RowIndex = 1 To _adjustmentSteps
                                    _adjustments(RowIndex).Ratio = _adjustments(RowIndex).Ratio + .X(RowIndex)
                                Next RowIndex
                                For RowIndex = 1 To LastRowIndex
                                    Records(RowIndex).Ratio = Records(RowIndex).Ratio + .XSim(RowIndex)
                                Next RowIndex
                            End With
                            If _adjustmentMode <> 0 Then
                                ' Each comparable slot index goes into exactly one of two lists.
                                ' It goes into _indexArray when EvaluateRowMatchAndLabel returns
                                ' nonzero and into _countArray otherwise.
                                If EvaluateRowMatchAndLabel(_currentIndex, _adjustmentMode, _extraItems, _compNodeD, _sourceName, _logLevel, _logTexts, _logValues, _captionText, _itemCount, _cellTexts, _cellValues, _pageWidth, _compNodeB, _primaryComp, _maxComparables, _compDataEntries) <> 0 Then
                                    _maxRecords = _maxRecords + 1
                                    _indexArray(_maxRecords) = _maxComparables
                                Else
                                    _extraCount = _extraCount + 1
                                    _countArray(_extraCount) = _maxComparables
                                End If
                            End If
                        End If
                    End If
                End If
            End If

        Next _currentIndex

        If _adjustmentMode <> 0 Then
            ' In adjustment mode, at least one matched comparable is needed, or the run ends with
            ' a message and no statistics.
            If _maxRecords < 1 Then
                _unitText = StringTable.ReadString(1372074)
                Exit Sub
            End If
        End If

        If _adjustmentMode = 2 Then
            ' The non-empty _labelNames are packed into _fieldNames starting after _fontWeight's
            ' current value. _itemCount or _tileSize bounds the scan depending on _pageWidth, and
            ' ReDim Preserve then cuts the array to the filled length.
            If _pageWidth = 0 Then
                ReDim _fieldNames(_itemCount)
                For RowIndex = 1 To _itemCount
                    If _labelNames(RowIndex) <> "" Then
                        _fontWeight = _fontWeight + 1
                        _fieldNames(_fontWeight) = _labelNames(RowIndex)
                    End If
                Next RowIndex
                ReDim Preserve _fieldNames(_fontWeight)

            Else
                ReDim _fieldNames(_tileSize)
                For RowIndex = 1 To _tileSize
                    If _labelNames(RowIndex) <> "" Then
                        _fontWeight = _fontWeight + 1
                        _fieldNames(_fontWeight) = _labelNames(RowIndex)
                    End If
                Next RowIndex
                ReDim Preserve _fieldNames(_fontWeight)
            End If
        End If

        ' With no Components row there is nothing to compare against, so the method stops with a
        ' message.
        If LabelCount = 0 Then
            _unitText = StringTable.ReadString(977978)
            Exit Sub
        End If

        ' At least two comparables are required because the standard deviation below divides by n
        ' - 1, which is zero for a single entry.
        If _maxComparables <= 1 Then
            _unitText = StringTable.ReadString(978083)
            Exit Sub
        End If

        'Compute sample means
        _widthRatio = _maxComparables
        ' Dividing the accumulated sums by the comparable count turns each Ratio into a mean.
        For RowIndex = 1 To _adjustmentSteps
            _adjustments(RowIndex).Ratio = _adjustments(RowIndex).Ratio / _widthRatio
        Next RowIndex

        For _currentIndex = 1 To _maxComparables
            For RowIndex = 1 To _adjustmentSteps
                ' The squared deviations from the mean are added into Offset. For X values 10, 12
                ' and 14 the mean is 12 and the sum is 4 + 0 + 4 = 8.
                _totalScore = _compDataEntries(_currentIndex).X(RowIndex) - _adjustments(RowIndex).Ratio
                _adjustments(RowIndex).Offset = _adjustments(RowIndex).Offset + _totalScore * _totalScore
            Next RowIndex
        Next _currentIndex
        For RowIndex = 1 To _adjustmentSteps
            With _adjustments(RowIndex)
                ' Offset becomes the sample standard deviation: Sqrt(8 / 2) = 2 for the example.
                ' Margin becomes the coefficient of variation in percent, 2 / 12 * 100 ≈ 16.67.
                ' Margin is left untouched when the mean is zero, which avoids a division by zero.
                .Offset = Math.Sqrt(Math.Abs(.Offset / (_widthRatio - 1.0#)))
                If .Ratio <> 0.0# Then
                    .Margin = .Offset / .Ratio * 100.0#
                End If
            End With
        Next RowIndex

        'Recompute Mean, Var, Std, and CV for sim data
        _widthRatio = _maxComparables
        ' The simulated values repeat the same mean, deviation and percentage steps over XSim and
        ' Records, with LastRowIndex variables in place of _adjustmentSteps.
        For RowIndex = 1 To LastRowIndex
            Records(RowIndex).Ratio = Records(RowIndex).Ratio / _widthRatio
        Next RowIndex

        For _currentIndex = 1 To _maxComparables
            For RowIndex = 1 To LastRowIndex
                _totalScore = _compDataEntries(_currentIndex).XSim(RowIndex) - Records(RowIndex).Ratio
                Records(RowIndex).Offset = Records(RowIndex).Offset + _totalScore * _totalScore
            Next RowIndex
        Next _currentIndex
        For RowIndex = 1 To LastRowIndex
            With Records(RowIndex)
                ' Math.Abs protects the square root from a negative argument, and _widthRatio is
                ' at least 2 here because of the earlier exit.
                .Offset = Math.Sqrt(Math.Abs(.Offset / (_widthRatio - 1.0#)))
                If .Ratio <> 0.0# Then
                    .Margin = .Offset / .Ratio * 100.0#
                End If
            End With
        Next RowIndex

    End Sub

End Class
End Namespace
