' Builds per-row and per-segment data for a control chart from the rows in the combined
' calculation and chart ranges. A first pass filters each row, reads a numerator (_stdDeviation)
' and a denominator (_meanValue) from the loaded row buffer, rejects unusable pairs and records
' each accepted row as an observation in _xbarTypes, summing the values per segment. A second pass
' turns each segment's sums into a center line and a sigma term and passes every observation of
' that segment to LimitCalculator.UpdateChartLimits. Later blocks record row spans, write back the
' center used and build a segment note; two checks can exit early with a message in
' _dataSourceName.
Namespace Reporting
    Partial Friend NotInheritable Class ChartDataBuilder

        Private Sub BuildChartData()

            Dim j As Integer
            Dim k As Integer
            Dim l As Integer

            ' Both row ranges are filled from the same RowStop limit, and First/Last are then
            ' widened to cover both, so the scan below visits every row either range needs.
            SetRowRange(_xbarParameters.RowStop, _xbarParameters.CalcRows)
            SetRowRange(_xbarParameters.RowStop, _xbarParameters.ChartRows)
            _xbarParameters.First = _xbarParameters.CalcRows.First
            _xbarParameters.Last = _xbarParameters.CalcRows.Last
            If _xbarParameters.ChartRows.Last > _xbarParameters.Last Then
                _xbarParameters.Last = _xbarParameters.ChartRows.Last
            End If
            If _xbarParameters.ChartRows.First < _xbarParameters.First Then
                _xbarParameters.First = _xbarParameters.ChartRows.First
            End If
            ' There is one segment slot per calculation segment; every per-segment array below is
            ' sized by this count and indexed from 1, so slot 0 stays unused.
            _rowOffset = _xbarParameters.CalcRows.NumSegments
            ' An empty or single-row span cannot be charted, so a message is stored and nothing is
            ' allocated.
            If _xbarParameters.Last <= _xbarParameters.First Then
                _dataSourceName = StringTable.ReadString(949662)
                Exit Sub
            End If

            ReDim _xbarParameters.dsum(_rowOffset)
            ReDim _xbarParameters.nSum(_rowOffset)
            ReDim _xbarParameters.Count(_rowOffset)
            ReDim _xbarParameters.axbar(_rowOffset)
            ReDim _xbarParameters.bxbar(_rowOffset)
            ReDim _matrixValues(_rowOffset, 2)
            ReDim _meanVector(_rowOffset)
            ReDim _xbarParameters.pBarLow(_rowOffset)
            ReDim _xbarParameters.pBarUp(_rowOffset)
            ReDim _rawValues(_xbarParameters.NumVars)

            ' These three min/max pairs start at opposite extremes and are passed to
            ' SpecialFunctions.CompareVar alongside each accepted denominator, ratio and
            ' numerator.
            _measuredValue = 1.7E+308
            _upperControl = -1.7E+308
            _lowerControl = _measuredValue
            _targetValue = _upperControl

            _maxSpec = 1.7E+308
            _minSpec = -1.7E+308


            With _panelForm
                Call StyleMapper.AppendLine(.RichTextBox_Notes, StringTable.ReadString(824021))
            End With

            If _decimalWidth = 1 Then
                ' ReDim without Preserve reallocates and clears this array, and only when
                ' _decimalWidth is 1.
                ReDim _cellValues(_rowOffset)
            End If

            ' Row buffer that ProcDataHelpers.LoadRowValuesOrBlank fills for each row; columns are
            ' then read from it by index.
            ReDim _legacyObjects(_flagMask)
            _xbarParameters.obscount = 0
            ' Each scanned row adds at most one observation, so sizing by Last leaves room for all
            ' of them; the array is trimmed to obscount after the scan.
            ReDim _xbarTypes(_xbarParameters.Last)

            ReDim _columnNames(_xbarParameters.Last)
            ReDim _rowHeaders(_xbarParameters.Last)

            For _dataLength = _xbarParameters.First To _xbarParameters.Last
                ' Cancellation is polled every 100 rows, not on every row.
                If _dataLength Mod 100 = 0 Then ChartHelpers.PollForCancel()

                'Get the information about subgroups included or excluded
                If FilterEvaluator.CanShowRow(_dataLength, True) Then
                    'Check the include/exclude test for the vars in the rows.
                    _showGrid = CellClassifier.IsRowIncluded(_dataLength)
                    If _showGrid Then
                        Call ProcDataHelpers.LoadRowValuesOrBlank(_dataLength, _decimalPlaces, _values, _legacyObjects, _dataOffset)
                        ' _dataOffset counts problems found while loading the row. A missing label
                        ' or point label must not reject the row, so each such blank is taken back
                        ' off the count; any other problem still blocks plotting.
                        If _dataOffset <> 0 Then

                            If _xbarParameters.LabelVar > 0 Then
                                If _values(_resultCount).IsMissing Then
                                    _dataOffset = (_dataOffset - 1)
                                End If
                            End If
                            If _xbarParameters.PointLabelVar > 0 Then
                                If _values(_resultOffset).IsMissing Then
                                    _dataOffset = (_dataOffset - 1)
                                End If
                            End If
                        End If

                        'Check if we can plot it.
                        If _dataOffset = 0 Then
                            _stdDeviation = 0#
                            _meanValue = 0#

                            ' Column index 0 means no column, and the value then stays 0.
                            If _endRow > 0 Then
                                _stdDeviation = CDbl(_legacyObjects(_endRow))
                            End If
                            If _selectedIndex > 0 Then
                                _meanValue = CDbl(_legacyObjects(_selectedIndex))
                            End If

                            ' Negative numerators or denominators reject the row.
                            If _stdDeviation < 0 Then
                                _dataOffset = 1
                            End If

                            If _meanValue < 0 Then
                                _dataOffset = 1
                            End If
                            ' For chart type 2 the numerator is used alone: the denominator
                            ' becomes a copy of it, forced to 1 when zero, so the ratio below is 1
                            ' and the zero and size checks pass.
                            If _xbarParameters.ChartType = 2 Then
                                _meanValue = _stdDeviation
                                If _meanValue = 0 Then
                                    _meanValue = 1
                                End If
                            End If
                            If _meanValue = 0 Then
                                _dataOffset = 1
                            End If
                            ' Except in type 3, the numerator may not exceed the denominator, so
                            ' the ratio stays within 0..1. Example: 3 of 10 gives a ratio of 0.3,
                            ' while 12 of 10 rejects the row.
                            If _xbarParameters.ChartType <> 3 Then
                                If _meanValue < _stdDeviation Then
                                    _dataOffset = 1
                                End If
                            End If
                        End If

                        If _dataOffset = 0 Then
                            'Increment the observation counter.
                            _xbarParameters.obscount = (_xbarParameters.obscount + 1)
                            _xbarTypes(_xbarParameters.obscount).Row = _dataLength

                            _xbarTypes(_xbarParameters.obscount).Segment = -1
                            ' The last segment whose rFirst is at or before the row wins: a
                            ' positive index if the row falls inside it, a negative one if it lies
                            ' past that segment's RLast. Example with segments 1 = rows 1-10 and 2
                            ' = rows 21-30: row 5 gives 1, row 15 gives -1, row 25 gives 2.
                            For _columnIndexY = 1 To _xbarParameters.CalcRows.NumSegments
                                If _xbarParameters.CalcRows.rFirst(_columnIndexY) <= _dataLength Then
                                    If _dataLength <= _xbarParameters.CalcRows.RLast(_columnIndexY) Then
                                        _xbarTypes(_xbarParameters.obscount).Segment = _columnIndexY
                                    Else
                                        _xbarTypes(_xbarParameters.obscount).Segment = -_columnIndexY
                                    End If
                                End If
                            Next

                            _historyLength = _xbarTypes(_xbarParameters.obscount).Segment

                            ' Each observation keeps the ratio in xbar, the denominator in Range
                            ' and the numerator in Ewmaxbar; the limit pass reads them back by
                            ' chart type.
                            _xbarTypes(_xbarParameters.obscount).xbar = _stdDeviation / _meanValue
                            _xbarTypes(_xbarParameters.obscount).Range = _meanValue
                            _xbarTypes(_xbarParameters.obscount).Ewmaxbar = _stdDeviation

                            ' Only rows inside a segment feed its sums. Rows in a gap get a
                            ' negative segment; they are still plotted and given limits, but they
                            ' leave the center line unchanged.
                            If _historyLength > 0 Then
                                'Compute the sum of the subgroup statistics in
                                '   each segment.
                                _xbarParameters.dsum(_historyLength) = _xbarParameters.dsum(_historyLength) + _stdDeviation
                                _xbarParameters.nSum(_historyLength) = _xbarParameters.nSum(_historyLength) + _meanValue
                                _xbarParameters.Count(_historyLength) = _xbarParameters.Count(_historyLength) + 1
                            End If

                            SpecialFunctions.CompareVar(_meanValue, _measuredValue, _upperControl)

                            SpecialFunctions.CompareVar(_xbarTypes(_xbarParameters.obscount).xbar, _lowerControl, _targetValue)

                            SpecialFunctions.CompareVar(_stdDeviation, _maxSpec, _minSpec)

                            'Get the value for the label variable.
                            If _xbarParameters.LabelVar > 0 Then
                                _fileName = CStr(_legacyObjects(_xbarParameters.LabelVar))


                                ' A blank label falls back to the row number, so every observation
                                ' gets a column name.
                                If _fileName > "" Then
                                    _columnNames(_xbarParameters.obscount) = ProcDataHelpers.FormatValue(_fileName, _factorsB(1))
                                Else
                                    _columnNames(_xbarParameters.obscount) = Format(_dataLength, "")
                                End If

                            Else
                                _columnNames(_xbarParameters.obscount) = Format(_dataLength, "")
                            End If

                            'Get the value for the point label variable.
                            If _xbarParameters.PointLabelVar > 0 Then

                                _fileName = CStr(_legacyObjects(_xbarParameters.PointLabelVar))
                                If _fileName > "" Then
                                    _rowHeaders(_xbarParameters.obscount) = ProcDataHelpers.FormatValue(_fileName, _pointLabelVarFactors(1))
                                Else
                                    _rowHeaders(_xbarParameters.obscount) = ""
                                End If
                            Else
                                _rowHeaders(_xbarParameters.obscount) = ""
                            End If
                        End If
                    End If
                End If

            Next

            'Process events
            ChartHelpers.PollForCancel()
            ' Trims the observation array to the accepted count; index 0 stays unused.
            ReDim Preserve _xbarTypes(_xbarParameters.obscount)

            '-------------------------------------------------------------

            'Computation of the center and control limits


            For _historyLength = 1 To _rowOffset
                ' Any segment with no accepted rows, or a zero denominator sum, aborts the whole
                ' build with a message, because its center would need a division by zero.
                If _xbarParameters.nSum(_historyLength) <= 0# Or _xbarParameters.Count(_historyLength) < 1 Then
                    _dataSourceName = StringTable.ReadString(867600)
                    Exit Sub
                End If

                ' Column 0 holds the fixed center, or zero when none is set. Columns 1 and 2 hold
                ' the center computed from the data.
                If _xbarParameters.FixedMeanInt = 0 Then
                    'When you don't have a fixed mean
                    _matrixValues(_historyLength, 0) = 0#
                Else
                    'When you have a fixed mean.
                    If _xbarParameters.StageType = 0 Then
                        _matrixValues(_historyLength, 0) = _xbarParameters.fixedxbar
                    ElseIf _decimalWidth = 1 Then
                        _matrixValues(_historyLength, 0) = _lowerBounds(_historyLength)
                    Else
                        _matrixValues(_historyLength, 0) = _cellValues(_historyLength)
                    End If

                End If

                ' The computed center is a pooled ratio, the numerator sum over the denominator
                ' sum, and _meanVector holds the average denominator. Example: pairs (3,10) and
                ' (5,10) give 8/20 = 0.4 and an average of 10. Type 2 instead uses the plain
                ' average of the numerators.
                If _xbarParameters.ChartType <> 2 Then
                    _matrixValues(_historyLength, 1) = _xbarParameters.dsum(_historyLength) / _xbarParameters.nSum(_historyLength)
                    _matrixValues(_historyLength, 2) = _matrixValues(_historyLength, 1)
                    _meanVector(_historyLength) = (_xbarParameters.nSum(_historyLength) / _xbarParameters.Count(_historyLength))
                Else
                    _matrixValues(_historyLength, 1) = _xbarParameters.dsum(_historyLength) / _xbarParameters.Count(_historyLength)
                    _matrixValues(_historyLength, 2) = _matrixValues(_historyLength, 1)
                    _meanVector(_historyLength) = _matrixValues(_historyLength, 1)
                End If

                _barWidth = _matrixValues(_historyLength, 0)

                ' Picks which center column to use: for types 0 and 1 a fixed value is used only
                ' if it is strictly between 0 and 1, and for the other types only if it is
                ' positive. Otherwise the computed column 1 is used.
                If _xbarParameters.ChartType <= 1 Then
                    If _barWidth > 0.0# And _barWidth < 1.0# Then
                        _legendPosition = 0
                    Else
                        _legendPosition = 1
                    End If

                Else
                    If _barWidth > 0.0# Then
                        _legendPosition = 0
                    Else
                        _legendPosition = 1
                    End If
                End If

                ' Sigma before scaling by subgroup size: sqrt(p(1-p)) for types 0 and 1, and
                ' sqrt(center) for the others. Example: p = 0.4 gives sqrt(0.24), about 0.490.
                If _xbarParameters.ChartType <= 1 Then
                    _correlation = (Math.Sqrt((_matrixValues(_historyLength, _legendPosition) * (1 - _matrixValues(_historyLength, _legendPosition)))))

                Else
                    _correlation = (Math.Sqrt((_matrixValues(_historyLength, _legendPosition))))
                End If
                ' The extremes passed to UpdateChartLimits and this segment's pBarLow/pBarUp are
                ' reset for every segment, so each segment starts its own tracking.
                _intercept = 1.7E+308
                _slope = -1.7E+308
                _xbarParameters.pBarLow(_historyLength) = 1.7E+308
                _xbarParameters.pBarUp(_historyLength) = -1.7E+308

                For _seriesCount = 1 To _xbarParameters.obscount

                    If _seriesCount Mod 100 = 0 Then ChartHelpers.PollForCancel()

                    ' Math.Abs includes the gap rows that follow a segment, so they are charted
                    ' against that segment's center.
                    If Math.Abs(_xbarTypes(_seriesCount).Segment) = _historyLength Then
                        _meanValue = _xbarTypes(_seriesCount).Range
                        _rightBound = _matrixValues(_historyLength, _legendPosition)
                        Select Case _xbarParameters.ChartType
                            ' Type 0 plots the ratio with sigma sqrt(p(1-p))/sqrt(n); with p = 0.4
                            ' and n = 10 that is 0.490/3.162, about 0.155.
                            Case 0
                                _xbarTypes(_seriesCount).SSTotal = _xbarTypes(_seriesCount).xbar
                                _leftBound = _correlation / (Math.Sqrt(_meanValue))
                                Call LimitCalculator.UpdateChartLimits(_rightBound, _leftBound, _seriesCount, _historyLength, _xbarParameters, _xbarTypes, _intercept, _slope)
                                _xbarTypes(_seriesCount).Rprilimits.Upper = _xbarParameters.UpperSpec
                                _xbarTypes(_seriesCount).Rprilimits.Lower = _xbarParameters.LowerSpec
                            ' Type 1 plots the raw numerator, so the center, the sigma and both
                            ' spec limits are scaled by the row's denominator n: center n*p, sigma
                            ' sqrt(n*p(1-p)).
                            Case 1
                                _rightBound = _rightBound * _meanValue
                                _xbarTypes(_seriesCount).SSTotal = _xbarTypes(_seriesCount).Ewmaxbar
                                _leftBound = _correlation * (Math.Sqrt(_meanValue))
                                Call LimitCalculator.UpdateChartLimits(_rightBound, _leftBound, _seriesCount, _historyLength, _xbarParameters, _xbarTypes, _intercept, _slope)
                                _xbarTypes(_seriesCount).Rprilimits.Upper = _xbarParameters.UpperSpec * _meanValue
                                _xbarTypes(_seriesCount).Rprilimits.Lower = _xbarParameters.LowerSpec * _meanValue
                            ' Type 2 plots the numerator directly, against the average center with
                            ' sigma sqrt(center).
                            Case 2
                                _xbarTypes(_seriesCount).SSTotal = _xbarTypes(_seriesCount).Ewmaxbar
                                _leftBound = _correlation
                                Call LimitCalculator.UpdateChartLimits(_rightBound, _leftBound, _seriesCount, _historyLength, _xbarParameters, _xbarTypes, _intercept, _slope)
                                _xbarTypes(_seriesCount).Rprilimits.Upper = _xbarParameters.UpperSpec
                                _xbarTypes(_seriesCount).Rprilimits.Lower = _xbarParameters.LowerSpec
                            ' Type 3 plots the numerator per unit of denominator, with sigma
                            ' sqrt(center)/sqrt(n).
                            Case 3
                                _xbarTypes(_seriesCount).SSTotal = (_xbarTypes(_seriesCount).Ewmaxbar / _xbarTypes(_seriesCount).Range)
                                _leftBound = _correlation / (Math.Sqrt(_meanValue))
                                Call LimitCalculator.UpdateChartLimits(_rightBound, _leftBound, _seriesCount, _historyLength, _xbarParameters, _xbarTypes, _intercept, _slope)
                                _xbarTypes(_seriesCount).Rprilimits.Upper = _xbarParameters.UpperSpec
                                _xbarTypes(_seriesCount).Rprilimits.Lower = _xbarParameters.LowerSpec
                        End Select
                    End If
                Next

                'Process events
                ChartHelpers.PollForCancel()

                ' The lower tracked value for the segment is floored at zero after all its
                ' observations are processed.
                If _xbarParameters.pBarLow(_historyLength) < 0# Then
                    _xbarParameters.pBarLow(_historyLength) = 0
                End If

                ' The trend fit is stored per segment in axbar/bxbar.
                If _xbarParameters.showtrend = 1 Then
                    'Fit a linear regression to the data points
                    Call ControlChartRules.TrendLine(_historyLength, _xbarParameters.obscount, 99, _xbarParameters.RangeChart, _xbarTypes, _xbarParameters.axbar(_historyLength), _xbarParameters.bxbar(_historyLength), _panelForm)
                End If
            Next

            ' Records each segment's first and last observed row. The minimum starts at Last and
            ' the maximum at 0 so that any real row replaces them. Gap rows count toward their
            ' segment through Math.Abs.
            If _maxIterations <> 0 Then
                ReDim _offsets(_rowOffset)
                For _historyLength = 1 To _rowOffset
                    _offsets(_historyLength) = _xbarParameters.Last
                Next

                ReDim _lengths(_rowOffset)
                For _seriesCount = 1 To _xbarParameters.obscount
                    _historyLength = Math.Abs(_xbarTypes(_seriesCount).Segment)
                    If _historyLength > 0 Then
                        _dataLength = _xbarTypes(_seriesCount).Row
                        If _dataLength > _lengths(_historyLength) Then
                            _lengths(_historyLength) = _dataLength
                        End If
                        If _dataLength < _offsets(_historyLength) Then
                            _offsets(_historyLength) = _dataLength
                        End If
                    End If
                Next
            End If

            ' Writes back the center actually used: the computed value when no fixed mean is set,
            ' otherwise the fixed value. With StageType 0 every segment writes the single
            ' fixedxbar, so the last segment's value is the one kept.
            If _decimalWidth = 1 Then
                'Update the fixed average variable.
                For _historyLength = 1 To _rowOffset

                    If _xbarParameters.FixedMeanInt = 0 Then
                        If _xbarParameters.StageType = 0 Then
                            _xbarParameters.fixedxbar = _matrixValues(_historyLength, 1)
                        Else
                            _cellValues(_historyLength) = _matrixValues(_historyLength, 1)
                        End If
                    Else
                        If _xbarParameters.StageType = 0 Then
                            _xbarParameters.fixedxbar = _matrixValues(_historyLength, 0)
                        Else
                            _cellValues(_historyLength) = _matrixValues(_historyLength, 0)
                        End If


                    End If
                Next
            End If

            'Compute note stating how many subgroups are excluded.

            If _decimalWidth = 2 Then
                ' Walks the observations in order and appends a text piece each time the segment
                ' number changes from the one last seen, using the count of observations before
                ' that change. Example: segments 1,1,2 append once, with 2. The text is appended
                ' to any existing _selectedName, which is cleared only in the single-segment case.
                If _rowOffset > 1 Then
                    j = 1
                    For k = 1 To _xbarParameters.obscount
                        If _xbarTypes(k).Segment <> j Then
                            l = k - 1
                            _selectedName = _selectedName & StringTable.ReadString(50523) & l.ToString() & GlobalSettings.PrinterName & StringTable.ReadString(20641)

                            j = _xbarTypes(k).Segment
                        End If
                    Next k
                Else
                    _selectedName = ""
                End If
            End If

        End Sub


    End Class
End Namespace
