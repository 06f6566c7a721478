' Builds the per-segment attribute control-chart data for the X-bar chart builder: it scans the
' data rows, validates each row's count and size, records each kept row as an observation tagged
' with its calculation segment, and accumulates per-segment totals. From those totals it derives
' each segment's centre value and a binomial or Poisson sigma, then passes every observation to
' LimitCalculator.UpdateChartLimits, which fills limits on the shared _chartParams and
' _subgroupData. It must run after the row ranges, variable slots and fixed-mean settings are set.
' It exits early with _errorMessage set when the row span is empty or a segment has no usable
' total.
Option Strict Off
Option Explicit On
Namespace Reporting
    Partial Friend NotInheritable Class XbarChartBuilder2

        Private Sub BuildChartData()
            ' Both row sets get their bounds from RowStop; the scanned span is then the union of
            ' the calculation and chart ranges, so rows outside the calculation ranges are still
            ' plotted.
            ControlChartRules.SetRowRange(_chartParams.RowStop, _chartParams.CalcRows)
            ControlChartRules.SetRowRange(_chartParams.RowStop, _chartParams.ChartRows)
            _chartParams.First = _chartParams.CalcRows.First
            _chartParams.Last = _chartParams.CalcRows.Last
            If _chartParams.ChartRows.Last > _chartParams.Last Then
                _chartParams.Last = _chartParams.ChartRows.Last
            End If
            If _chartParams.ChartRows.First < _chartParams.First Then
                _chartParams.First = _chartParams.ChartRows.First
            End If
            ' Each calculation segment gets its own centre line and limits, so every per-segment
            ' array below is sized by this count and indexed from 1.
            _subgroupSize = _chartParams.CalcRows.NumSegments
            If _chartParams.Last <= _chartParams.First Then
                _errorMessage = StringTable.ReadString(949662)
                Exit Sub
            End If

            ' ReDim also zeroes these arrays, so the dsum, nSum and Count sums start from zero on
            ' every call. Column 0 of _matrixValues holds the fixed or stored centre, column 1 the
            ' observed centre, and column 2 a copy of column 1.
            ReDim _chartParams.dsum(_subgroupSize)
            ReDim _chartParams.nSum(_subgroupSize)
            ReDim _chartParams.Count(_subgroupSize)
            ReDim _chartParams.axbar(_subgroupSize)
            ReDim _chartParams.bxbar(_subgroupSize)
            ReDim _matrixValues(_subgroupSize, 2)
            ReDim _vectorValues(_subgroupSize)
            ReDim _chartParams.pBarLow(_subgroupSize)
            ReDim _chartParams.pBarUp(_subgroupSize)
            ReDim _sampleMeans(_chartParams.NumVars)
            ' Each tracker pair given to AdjustLimit starts at +1.7E+308 and -1.7E+308: the first
            ' pair is for sizes, the second for proportions, and the third for counts.
            _dataRange = 1.7E+308
            _dataMedian = -1.7E+308
            _dataSigma = _dataRange
            _dataMean = _dataMedian
            _axisMaximum = 1.7E+308
            _axisMinimum = -1.7E+308

            Dim currentSegment, obsIndex, lastObs As Integer

            StyleMapper.AppendLine(_panelForm.RichTextBox_Notes, StringTable.ReadString(824021))

            If _anovaTableCount = 1 Then
                ReDim _residualValues(_subgroupSize)
            End If

            ReDim _breakValues(_passCount)
            _chartParams.obscount = 0
            ' At most one observation is kept per row of First..Last, so Last slots are enough
            ' when First is at least 1.
            ReDim _subgroupData(_chartParams.Last)
            ReDim _rowLabels(_chartParams.Last)
            ReDim _anovaColumnNames(_chartParams.Last)

            For _currentRow = _chartParams.First To _chartParams.Last
                If _currentRow Mod 100 = 0 Then
                    ChartHelpers.PollForCancel()
                End If
                If FilterEvaluator.CanShowRow(_currentRow, True) Then
                    _includeRow = IsRowIncluded(_currentRow)
                    If _includeRow Then
                        ProcDataHelpers.LoadRowValuesOrBlank(_currentRow, _lastVarSlot, _primaryValues, _breakValues, _missingCount)
                        ' A missing label or point-label value does not reject the row; only
                        ' missing data values do.
                        If _missingCount <> 0 Then
                            If _chartParams.LabelVar > 0 AndAlso _primaryValues(_labelVarSlot).IsMissing Then
                                _missingCount = _missingCount - 1
                            End If
                            If _chartParams.PointLabelVar > 0 AndAlso _primaryValues(_pointLabelVarSlot).IsMissing Then
                                _missingCount = _missingCount - 1
                            End If
                        End If

                        If _missingCount = 0 Then
                            _countValue = 0
                            _sizeValue = 0
                            If _countVar > 0 Then
                                _countValue = CDbl(_breakValues(_countVar))
                            End If
                            If _sizeVar > 0 Then
                                _sizeValue = CDbl(_breakValues(_sizeVar))
                            End If
                            ' Negative counts or sizes, and zero sizes, mark the row as missing so
                            ' it is skipped.
                            If _countValue < 0 Then
                                _missingCount = 1
                            End If
                            If _sizeValue < 0 Then
                                _missingCount = 1
                            End If
                            ' ChartType 2 has no size variable in use: the size becomes the count
                            ' itself, or 1 when the count is 0, so the size can never be zero
                            ' there.
                            If _chartParams.ChartType = 2 Then
                                _sizeValue = _countValue
                                If _sizeValue = 0 Then
                                    _sizeValue = 1
                                End If
                            End If
                            If _sizeValue = 0 Then
                                _missingCount = 1
                            End If
                            ' Except for ChartType 3, a count above its size is rejected: 3
                            ' defects in a sample of 2 would give a proportion of 1.5.
                            If _chartParams.ChartType <> 3 AndAlso _sizeValue < _countValue Then
                                _missingCount = 1
                            End If
                        End If

                        If _missingCount = 0 Then
                            _chartParams.obscount = _chartParams.obscount + 1
                            _subgroupData(_chartParams.obscount).Row = _currentRow
                            _subgroupData(_chartParams.obscount).Segment = -1
                            ' The last segment starting at or before the row decides the tag. The
                            ' tag is positive inside that segment and negated once the row passes
                            ' the segment's end. Example: with segments 1–20 and 41–60, row 30 is
                            ' tagged -1, row 50 is tagged 2 and row 70 is tagged -2. A row before
                            ' every segment keeps -1.
                            For _predictorIndex = 1 To _chartParams.CalcRows.NumSegments
                                If _chartParams.CalcRows.rFirst(_predictorIndex) <= _currentRow Then
                                    If _currentRow <= _chartParams.CalcRows.RLast(_predictorIndex) Then
                                        _subgroupData(_chartParams.obscount).Segment = _predictorIndex
                                    Else
                                        _subgroupData(_chartParams.obscount).Segment = -_predictorIndex
                                    End If
                                End If
                            Next
                            _selectedRow = _subgroupData(_chartParams.obscount).Segment
                            ' xbar is the proportion or rate, Range keeps the size, and Ewmaxbar
                            ' keeps the raw count. The later chart-type cases pick among these.
                            _subgroupData(_chartParams.obscount).xbar = _countValue / _sizeValue
                            _subgroupData(_chartParams.obscount).Range = _sizeValue
                            _subgroupData(_chartParams.obscount).Ewmaxbar = _countValue
                            ' Only rows inside a segment feed that segment's totals. Rows with a
                            ' negative tag are charted against the segment's limits but do not
                            ' change them.
                            If _selectedRow > 0 Then
                                _chartParams.dsum(_selectedRow) = _chartParams.dsum(_selectedRow) + _countValue
                                _chartParams.nSum(_selectedRow) = _chartParams.nSum(_selectedRow) + _sizeValue
                                _chartParams.Count(_selectedRow) = _chartParams.Count(_selectedRow) + 1
                            End If
                            SpecialFunctions.AdjustLimit(_sizeValue, _dataRange, _dataMedian)
                            SpecialFunctions.AdjustLimit(_subgroupData(_chartParams.obscount).xbar, _dataSigma, _dataMean)
                            SpecialFunctions.AdjustLimit(_countValue, _axisMaximum, _axisMinimum)

                            If _chartParams.LabelVar > 0 Then
                                _labelText = CStr(_breakValues(_chartParams.LabelVar))
                                If _labelText > "" Then
                                    ' A label value that is not empty is formatted with the label
                                    ' variable's format; otherwise the row number is used.
                                    _rowLabels(_chartParams.obscount) = ProcDataHelpers.FormatValue(_labelText, _secondaryFactors(1))
                                Else
                                    _rowLabels(_chartParams.obscount) = Format(_currentRow, "")
                                End If
                            Else
                                _rowLabels(_chartParams.obscount) = Format(_currentRow, "")
                            End If

                            If _chartParams.PointLabelVar > 0 Then
                                _labelText = CStr(_breakValues(_chartParams.PointLabelVar))
                                If _labelText > "" Then
                                    _anovaColumnNames(_chartParams.obscount) = ProcDataHelpers.FormatValue(_labelText, _pointLabelVarFactors(1))
                                Else
                                    _anovaColumnNames(_chartParams.obscount) = ""
                                End If
                            Else
                                _anovaColumnNames(_chartParams.obscount) = ""
                            End If
                        End If
                    End If
                End If
            Next

            ChartHelpers.PollForCancel()
            ' The observation array is trimmed to the rows actually kept, so later loops can run
            ' to obscount.
            ReDim Preserve _subgroupData(_chartParams.obscount)

            For _selectedRow = 1 To _subgroupSize
                ' Any segment with no size total or no kept row stops the build, because its
                ' centre would divide by zero.
                If _chartParams.nSum(_selectedRow) <= 0 Or _chartParams.Count(_selectedRow) < 1 Then
                    _errorMessage = StringTable.ReadString(867600)
                    Exit Sub
                End If

                ' Without a fixed mean, column 0 is 0, which sends the choice below to the
                ' observed column. Otherwise it takes fixedxbar, or a per-segment effect or
                ' residual value, depending on StageType and _anovaTableCount.
                If _chartParams.FixedMeanInt = 0 Then
                    _matrixValues(_selectedRow, 0) = 0
                ElseIf _chartParams.StageType = 0 Then
                    _matrixValues(_selectedRow, 0) = _chartParams.fixedxbar
                ElseIf _anovaTableCount = 1 Then
                    _matrixValues(_selectedRow, 0) = _effectValues(_selectedRow)
                Else
                    _matrixValues(_selectedRow, 0) = _residualValues(_selectedRow)
                End If

                ' For proportion and rate charts the centre is pooled: dsum 12 over nSum 400 gives
                ' 0.03. _vectorValues then holds the mean size, 400/4 = 100 for 4 subgroups.
                ' ChartType 2 uses the mean count per subgroup instead, for example 20/5 = 4.
                If _chartParams.ChartType <> 2 Then
                    _matrixValues(_selectedRow, 1) = _chartParams.dsum(_selectedRow) / _chartParams.nSum(_selectedRow)
                    _matrixValues(_selectedRow, 2) = _matrixValues(_selectedRow, 1)
                    _vectorValues(_selectedRow) = _chartParams.nSum(_selectedRow) / _chartParams.Count(_selectedRow)
                Else
                    _matrixValues(_selectedRow, 1) = _chartParams.dsum(_selectedRow) / _chartParams.Count(_selectedRow)
                    _matrixValues(_selectedRow, 2) = _matrixValues(_selectedRow, 1)
                    _vectorValues(_selectedRow) = _matrixValues(_selectedRow, 1)
                End If

                _thresholdValue = _matrixValues(_selectedRow, 0)
                ' A fixed centre is used only when it is valid for the chart: strictly between 0
                ' and 1 for types 0 and 1, and positive for the others. A fixed value of 1.2 on a
                ' proportion chart falls back to the observed centre.
                If _chartParams.ChartType <= 1 Then
                    If _thresholdValue > 0 And _thresholdValue < 1 Then
                        _gridDivisions = 0
                    Else
                        _gridDivisions = 1
                    End If
                ElseIf _thresholdValue > 0 Then
                    _gridDivisions = 0
                Else
                    _gridDivisions = 1
                End If

                If _chartParams.ChartType <= 1 Then
                    ' Types 0 and 1 use the binomial spread sqrt(p(1-p)), so p = 0.1 gives 0.3.
                    ' The other types use the Poisson spread sqrt(c).
                    _baselineValue = Math.Sqrt(_matrixValues(_selectedRow, _gridDivisions) * (1 - _matrixValues(_selectedRow, _gridDivisions)))
                Else
                    _baselineValue = Math.Sqrt(_matrixValues(_selectedRow, _gridDivisions))
                End If

                ' These extremes are reset for each segment before UpdateChartLimits receives them
                ' by reference.
                _gridSpacing = 1.7E+308
                _tickSpacing = -1.7E+308
                _chartParams.pBarLow(_selectedRow) = 1.7E+308
                _chartParams.pBarUp(_selectedRow) = -1.7E+308

                For _decimalPlaces = 1 To _chartParams.obscount
                    If _decimalPlaces Mod 100 = 0 Then
                        ChartHelpers.PollForCancel()
                    End If
                    ' Math.Abs lets rows after a segment's end take that segment's limits.
                    If Math.Abs(_subgroupData(_decimalPlaces).Segment) = _selectedRow Then
                        _sizeValue = _subgroupData(_decimalPlaces).Range
                        _rangeEnd = _matrixValues(_selectedRow, _gridDivisions)
                        Select Case _chartParams.ChartType
                            ' This case plots the proportion. With p = 0.1 and a size of 100, the
                            ' limit spread passed on is 0.3/10 = 0.03 around 0.1.
                            Case 0
                                _subgroupData(_decimalPlaces).SSTotal = _subgroupData(_decimalPlaces).xbar
                                _rangeStart = _baselineValue / Math.Sqrt(_sizeValue)
                                LimitCalculator.UpdateChartLimits(_rangeEnd, _rangeStart, _decimalPlaces, _selectedRow, _chartParams, _subgroupData, _gridSpacing, _tickSpacing)
                                _subgroupData(_decimalPlaces).Rprilimits.Upper = _chartParams.UpperSpec
                                _subgroupData(_decimalPlaces).Rprilimits.Lower = _chartParams.LowerSpec
                            Case 1
                                ' This case plots the count: the centre becomes p·n and the spread
                                ' sqrt(n)·sqrt(p(1-p)). For p = 0.1 and n = 100 that gives 10 and
                                ' 3, and the spec limits are scaled by n the same way.
                                _rangeEnd *= _sizeValue
                                _subgroupData(_decimalPlaces).SSTotal = _subgroupData(_decimalPlaces).Ewmaxbar
                                _rangeStart = _baselineValue * Math.Sqrt(_sizeValue)
                                LimitCalculator.UpdateChartLimits(_rangeEnd, _rangeStart, _decimalPlaces, _selectedRow, _chartParams, _subgroupData, _gridSpacing, _tickSpacing)
                                _subgroupData(_decimalPlaces).Rprilimits.Upper = _chartParams.UpperSpec * _sizeValue
                                _subgroupData(_decimalPlaces).Rprilimits.Lower = _chartParams.LowerSpec * _sizeValue
                            Case 2
                                _subgroupData(_decimalPlaces).SSTotal = _subgroupData(_decimalPlaces).Ewmaxbar
                                ' This case plots the raw count against the segment's mean count,
                                ' with spread sqrt(c).
                                _rangeStart = _baselineValue
                                LimitCalculator.UpdateChartLimits(_rangeEnd, _rangeStart, _decimalPlaces, _selectedRow, _chartParams, _subgroupData, _gridSpacing, _tickSpacing)
                                _subgroupData(_decimalPlaces).Rprilimits.Upper = _chartParams.UpperSpec
                                _subgroupData(_decimalPlaces).Rprilimits.Lower = _chartParams.LowerSpec
                            Case 3
                                ' This case plots the count per unit, with the Poisson spread
                                ' shrinking by sqrt(size).
                                _subgroupData(_decimalPlaces).SSTotal = _subgroupData(_decimalPlaces).Ewmaxbar / _subgroupData(_decimalPlaces).Range
                                _rangeStart = _baselineValue / Math.Sqrt(_sizeValue)
                                LimitCalculator.UpdateChartLimits(_rangeEnd, _rangeStart, _decimalPlaces, _selectedRow, _chartParams, _subgroupData, _gridSpacing, _tickSpacing)
                                _subgroupData(_decimalPlaces).Rprilimits.Upper = _chartParams.UpperSpec
                                _subgroupData(_decimalPlaces).Rprilimits.Lower = _chartParams.LowerSpec
                        End Select
                    End If
                Next

                ChartHelpers.PollForCancel()
                ' Counts and sizes are never negative after the checks above, so a negative lower
                ' limit is clamped to 0.
                If _chartParams.pBarLow(_selectedRow) < 0 Then
                    _chartParams.pBarLow(_selectedRow) = 0
                End If
                If _chartParams.showtrend = 1 Then
                    ControlChartRules.Advance(_selectedRow, _chartParams.obscount, 99, _chartParams.RangeChart, _subgroupData, _chartParams.axbar(_selectedRow), _chartParams.bxbar(_selectedRow), _panelForm)
                End If
            Next

            ' For each segment this finds the smallest and largest row among observations tagged
            ' with it, negative tags included. Minimums start at Last and maximums at zero.
            If _addPoints <> 0 Then
                ReDim _rowIndexes(_subgroupSize)
                For _selectedRow = 1 To _subgroupSize
                    _rowIndexes(_selectedRow) = _chartParams.Last
                Next
                ReDim _columnIndexes(_subgroupSize)
                For _decimalPlaces = 1 To _chartParams.obscount
                    _selectedRow = Math.Abs(_subgroupData(_decimalPlaces).Segment)
                    If _selectedRow > 0 Then
                        _currentRow = _subgroupData(_decimalPlaces).Row
                        If _currentRow > _columnIndexes(_selectedRow) Then
                            _columnIndexes(_selectedRow) = _currentRow
                        End If
                        If _currentRow < _rowIndexes(_selectedRow) Then
                            _rowIndexes(_selectedRow) = _currentRow
                        End If
                    End If
                Next
            End If

            ' The centre that was used, observed or fixed, is stored back. When StageType is 0,
            ' fixedxbar keeps the last segment's value.
            If _anovaTableCount = 1 Then
                For _selectedRow = 1 To _subgroupSize
                    If _chartParams.FixedMeanInt = 0 Then
                        If _chartParams.StageType = 0 Then
                            _chartParams.fixedxbar = _matrixValues(_selectedRow, 1)
                        Else
                            _residualValues(_selectedRow) = _matrixValues(_selectedRow, 1)
                        End If
                    ElseIf _chartParams.StageType = 0 Then
                        _chartParams.fixedxbar = _matrixValues(_selectedRow, 0)
                    Else
                        _residualValues(_selectedRow) = _matrixValues(_selectedRow, 0)
                    End If
                Next
            End If

            ' With more than one segment, a message is appended at each observation where the
            ' segment tag changes, giving the index of the observation before the change.
            ' currentSegment starts at 1, so the first change is measured from segment 1.
            If _anovaTableCount = 2 Then
                If _subgroupSize > 1 Then
                    currentSegment = 1
                    For obsIndex = 1 To _chartParams.obscount
                        If _subgroupData(obsIndex).Segment <> currentSegment Then
                            lastObs = obsIndex - 1
                            _statusMessage &= StringTable.ReadString(50523) & lastObs.ToString() & GlobalSettings.PrinterName & StringTable.ReadString(20641)
                            currentSegment = _subgroupData(obsIndex).Segment
                        End If
                    Next
                Else
                    _statusMessage = ""
                End If
            End If
        End Sub

    End Class
End Namespace
