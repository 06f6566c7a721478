' Builds per-segment center lines, sigma values and per-point plotted values for an
' attribute-style control chart from the rows selected for calculation and charting. A first pass
' over the rows accepts each row whose two numeric columns pass the chart-type checks. It records
' the row's ratio, denominator and numerator in _xbarRows and adds them to per-segment sums. A
' second pass, run once per calculation segment, turns those sums into a center and a sigma, then
' hands each point's value and sigma to LimitCalculator. Afterwards it derives segment row bounds,
' stores means for the fixed-mean feature, or builds per-segment text according to
' _exportRowCount.
Namespace Reporting
    Partial Friend NotInheritable Class ControlChartBuilder4
        ''' <summary>
        ''' Any failure leaves its text in _errorMessage and returns early, so callers should check
        ''' that field before using the arrays this method fills.
        ''' </summary>
        Private Sub CalculateChartData()
            ' Both row sets are clipped to _chartParams.RowStop before their bounds are read
            ' below.
            ControlChartRules.SetRowRange(_chartParams.RowStop, _chartParams.CalcRows)
            ControlChartRules.SetRowRange(_chartParams.RowStop, _chartParams.ChartRows)

            ' Compute first and last.
            _chartParams.First = _chartParams.CalcRows.First
            _chartParams.Last = _chartParams.CalcRows.Last
            ' First and Last become the union of both row sets, so the row pass covers every row
            ' either set needs.
            If _chartParams.ChartRows.Last > _chartParams.Last Then _chartParams.Last = _chartParams.ChartRows.Last
            If _chartParams.ChartRows.First < _chartParams.First Then _chartParams.First = _chartParams.ChartRows.First
            ' Initialize the number of calculation segments.
            _visibleCount = _chartParams.CalcRows.NumSegments
            ' An empty or single-row span cannot produce a chart, so the method stops before any
            ' array is allocated.
            If _chartParams.Last <= _chartParams.First Then _errorMessage = StringTable.ReadString(949662) : Exit Sub
            ' Allocate arrays.
            ReDim _chartParams.dsum(_visibleCount), _chartParams.nSum(_visibleCount)
            ReDim _chartParams.Count(_visibleCount), _chartParams.axbar(_visibleCount), _chartParams.bxbar(_visibleCount)
            ReDim _gridValues(_visibleCount, 2)
            ReDim _dataValues(_visibleCount)
            ReDim _chartParams.pBarLow(_visibleCount)
            ReDim _chartParams.pBarUp(_visibleCount)
            ReDim _sampleMeans(_chartParams.NumVars)
            ' Each pair starts with its low member at +1.7E+308 and its high member at -1.7E+308,
            ' and SpecialFunctions.AdjustLimit receives one value per accepted row for each pair:
            ' _spreadValue/_pivotValue for the denominator, _offsetY/_offsetX for the ratio, and
            ' _cellHeight/_cellWidth for the numerator.
            _spreadValue = 1.7E+308
            _pivotValue = -1.7E+308
            _offsetY = _spreadValue : _offsetX = _pivotValue
            _cellHeight = 1.7E+308 : _cellWidth = -1.7E+308
            Dim RowN, obs, GroupD As Integer
            With _panelForm
                StyleMapper.AppendLine(.RichTextBox_Notes, StringTable.ReadString(824021))
            End With
            ' _weights is cleared only in this mode; in the other modes it keeps its earlier
            ' contents and may be read as a reference mean further down.
            If _exportRowCount = 1 Then ReDim _weights(_visibleCount)
            ReDim _tableValues(_rankCount)
            _chartParams.obscount = 0
            ' These arrays are sized to the last row number because obscount can never exceed it;
            ' they are trimmed after the loop.
            ReDim _xbarRows(_chartParams.Last)
            ReDim _runLabels(_chartParams.Last)
            ReDim _exportFooters(_chartParams.Last)
            For _endRow = _chartParams.First To _chartParams.Last
                ' Checking for cancellation only every 100 rows keeps the check cheap on large row
                ' sets.
                If _endRow Mod 100 = 0 Then ChartHelpers.PollForCancel()
                If FilterEvaluator.CanShowRow(_endRow, True) Then
                    _isLocked = CellClassifier.IsRowIncluded(_endRow)
                    If _isLocked Then
                        ProcDataHelpers.LoadRowValuesOrBlank(_endRow, _flagMask, _valueItems, _tableValues, _startRow)
                        ' A nonzero _startRow marks a row as unusable; a missing label or
                        ' point-label value is taken off that count, so missing labels alone do
                        ' not reject the row.
                        If _startRow <> 0 Then
                            If _chartParams.LabelVar > 0 Then If _valueItems(_checkpointIndex).IsMissing Then _startRow -= 1
                            If _chartParams.PointLabelVar > 0 Then If _valueItems(_sessionId).IsMissing Then _startRow -= 1
                        End If
                        ' Column _revision gives the numerator and column _printWidth the
                        ' denominator; a zero column index leaves that value at 0.
                        If _startRow = 0 Then
                            _dataMax = 0.0# : _dataMin = 0.0#
                            If _revision > 0 Then _dataMax = CDbl(_tableValues(_revision))
                            If _printWidth > 0 Then _dataMin = CDbl(_tableValues(_printWidth))
                            If _dataMax < 0.0# Then _startRow = 1
                            If _dataMin < 0.0# Then _startRow = 1 ' negative range not allowed
                            ' Chart type 2 has no separate denominator, so the numerator is copied
                            ' into it, and a zero count becomes 1 so the ratio stays defined.
                            If _chartParams.ChartType = 2 Then
                                _dataMin = _dataMax
                                If _dataMin = 0.0# Then _dataMin = 1.0#
                            End If
                            ' A zero denominator is rejected to avoid dividing by zero; for types
                            ' other than 3, a numerator larger than its denominator is also
                            ' rejected, so those ratios stay in 0 to 1.
                            If _dataMin = 0.0# Then _startRow = 1
                            If _chartParams.ChartType <> 3 Then
                                If _dataMin < _dataMax Then _startRow = 1
                            End If
                        End If
                        If _startRow = 0 Then
                            _chartParams.obscount += 1
                            _xbarRows(_chartParams.obscount).Row = _endRow
                            _xbarRows(_chartParams.obscount).Segment = -1
                            ' Each segment that starts at or before this row overwrites Segment,
                            ' so the highest such index wins; a negative index means the row lies
                            ' past that segment's end. A row before every segment keeps -1.
                            For _binWidthIndex = 1 To _chartParams.CalcRows.NumSegments
                                If _chartParams.CalcRows.rFirst(_binWidthIndex) <= _endRow Then
                                    If _endRow <= _chartParams.CalcRows.RLast(_binWidthIndex) Then
                                        _xbarRows(_chartParams.obscount).Segment = _binWidthIndex
                                    Else
                                        _xbarRows(_chartParams.obscount).Segment = -(_binWidthIndex)
                                    End If
                                End If
                            Next _binWidthIndex
                            _precision = _xbarRows(_chartParams.obscount).Segment
                            ' For example, a numerator of 3 with a denominator of 50 stores xbar
                            ' 0.06, Range 50 and Ewmaxbar 3.
                            _xbarRows(_chartParams.obscount).xbar = _dataMax / _dataMin : _xbarRows(_chartParams.obscount).Range = _dataMin
                            _xbarRows(_chartParams.obscount).Ewmaxbar = _dataMax
                            ' Only rows inside a segment feed its sums; rows with a negative
                            ' Segment are plotted but do not move the center.
                            If _precision > 0 Then
                                _chartParams.dsum(_precision) += _dataMax
                                _chartParams.nSum(_precision) += _dataMin
                                _chartParams.Count(_precision) += 1
                            End If
                            SpecialFunctions.AdjustLimit(_dataMin, _spreadValue, _pivotValue)
                            SpecialFunctions.AdjustLimit(_xbarRows(_chartParams.obscount).xbar, _offsetY, _offsetX)
                            SpecialFunctions.AdjustLimit(_dataMax, _cellHeight, _cellWidth)
                            ' An empty label value falls back to the row number, so every point
                            ' has a run label.
                            If _chartParams.LabelVar > 0 Then
                                _subtitleText = CStr(_tableValues(_chartParams.LabelVar))
                                If _subtitleText > "" Then
                                    _runLabels(_chartParams.obscount) = ProcDataHelpers.FormatValue(_subtitleText, _secondaryFactors(1))
                                Else
                                    _runLabels(_chartParams.obscount) = Format(_endRow)
                                End If
                            Else
                                _runLabels(_chartParams.obscount) = Format(_endRow)
                            End If
                            If _chartParams.PointLabelVar > 0 Then
                                _subtitleText = CStr(_tableValues(_chartParams.PointLabelVar))
                                If _subtitleText > "" Then
                                    _exportFooters(_chartParams.obscount) = ProcDataHelpers.FormatValue(_subtitleText, _pointLabelVarFactors(1))
                                Else
                                    _exportFooters(_chartParams.obscount) = ""
                                End If
                            Else
                                _exportFooters(_chartParams.obscount) = ""
                            End If
                        End If 'skip this observation if it is not legal
                    End If
                End If
            Next _endRow
            ChartHelpers.PollForCancel()

            ' Index 0 stays unused because obscount is incremented before its first use.
            ReDim Preserve _xbarRows(_chartParams.obscount)

            For _precision = 1 To _visibleCount
                ' A segment with no accepted rows, or a zero denominator total, would divide by
                ' zero below, so the whole calculation stops with an error.
                If _chartParams.nSum(_precision) <= 0.0# Or _chartParams.Count(_precision) < 1 Then _errorMessage = StringTable.ReadString(867600) : Exit Sub
                ' Column 0 holds the reference mean: 0 when no fixed mean is set, otherwise the
                ' fixed value, a residual or a stored weight, depending on the stage settings.
                Select Case _chartParams.FixedMeanInt
                    Case 0
                        _gridValues(_precision, 0) = 0.0#
                    Case Else
                        If _chartParams.StageType = 0 Then
                            _gridValues(_precision, 0) = _chartParams.fixedxbar
                        ElseIf _exportRowCount = 1 Then
                            _gridValues(_precision, 0) = _residuals(_precision)
                        Else
                            _gridValues(_precision, 0) = _weights(_precision)
                        End If
                End Select
                ' Type 2 uses the mean count per row as its center; other types use the pooled
                ' ratio. For rows (3, 50) and (5, 50), dsum is 8 and nSum is 100, giving 0.08, and
                ' _dataValues gets the mean denominator, 50.
                Select Case _chartParams.ChartType
                    Case 2
                        _gridValues(_precision, 1) = _chartParams.dsum(_precision) / _chartParams.Count(_precision)
                        _gridValues(_precision, 2) = _gridValues(_precision, 1)
                        _dataValues(_precision) = _gridValues(_precision, 1)
                    Case Else
                        _gridValues(_precision, 1) = _chartParams.dsum(_precision) / _chartParams.nSum(_precision)
                        _gridValues(_precision, 2) = _gridValues(_precision, 1)
                        _dataValues(_precision) = _chartParams.nSum(_precision) / _chartParams.Count(_precision)
                End Select
                _tickSpacing = _gridValues(_precision, 0) ' reference value
                ' _breakCount picks the column used for limits. For types 0 and 1, the reference
                ' column is used only when it lies strictly between 0 and 1; for other types, when
                ' it is positive. Otherwise the computed column 1 is used.
                If _chartParams.ChartType <= 1 Then
                    If _tickSpacing > 0.0# And _tickSpacing < 1.0# Then
                        _breakCount = 0
                    Else
                        _breakCount = 1
                    End If
                Else
                    If _tickSpacing > 0.0# Then
                        _breakCount = 0
                    Else
                        _breakCount = 1
                    End If
                End If
                ' Types 0 and 1 use the binomial spread sqrt(p(1-p)); others use sqrt(c). With p =
                ' 0.08 this gives about 0.2713.
                If _chartParams.ChartType <= 1 Then
                    _controlLimit = Math.Sqrt(_gridValues(_precision, _breakCount) * (1.0# - _gridValues(_precision, _breakCount)))
                Else
                    _controlLimit = Math.Sqrt(_gridValues(_precision, _breakCount))
                End If
                ' The extremes are reset for each segment so LimitCalculator tracks them per
                ' segment.
                _sigmaValue = 1.7E+308 : _meanValue = -1.7E+308
                _chartParams.pBarLow(_precision) = 1.7E+308 : _chartParams.pBarUp(_precision) = -1.7E+308
                For _obsIndex = 1 To _chartParams.obscount
                    If _obsIndex Mod 100 = 0 Then ChartHelpers.PollForCancel()
                    ' Abs matches rows past a segment's end to that segment as well, so they are
                    ' plotted against its limits.
                    If Math.Abs(_xbarRows(_obsIndex).Segment) = _precision Then
                        ' _upperLimit carries the center and _lowerLimit the per-point sigma into
                        ' LimitCalculator.UpdateChartLimits.
                        _dataMin = _xbarRows(_obsIndex).Range : _upperLimit = _gridValues(_precision, _breakCount)
                        Select Case _chartParams.ChartType
                            ' Type 0 plots the ratio; its sigma shrinks with the denominator, so
                            ' 0.2713 / sqrt(50) gives about 0.0384.
                            Case 0
                                _xbarRows(_obsIndex).SSTotal = _xbarRows(_obsIndex).xbar
                                _lowerLimit = _controlLimit / Math.Sqrt(_dataMin)
                                LimitCalculator.UpdateChartLimits(_upperLimit, _lowerLimit, _obsIndex, _precision, _chartParams, _xbarRows, _sigmaValue, _meanValue)
                                _xbarRows(_obsIndex).Rprilimits.Upper = _chartParams.UpperSpec : _xbarRows(_obsIndex).Rprilimits.Lower = _chartParams.LowerSpec
                            ' Type 1 plots the raw numerator, so the center and the spec limits
                            ' are scaled by the denominator: 0.08 * 50 = 4, and the sigma is
                            ' 0.2713 * sqrt(50), about 1.92.
                            Case 1
                                _upperLimit = _upperLimit * _dataMin : _xbarRows(_obsIndex).SSTotal = _xbarRows(_obsIndex).Ewmaxbar
                                _lowerLimit = _controlLimit * Math.Sqrt(_dataMin)
                                LimitCalculator.UpdateChartLimits(_upperLimit, _lowerLimit, _obsIndex, _precision, _chartParams, _xbarRows, _sigmaValue, _meanValue)
                                _xbarRows(_obsIndex).Rprilimits.Upper = _chartParams.UpperSpec * _dataMin : _xbarRows(_obsIndex).Rprilimits.Lower = _chartParams.LowerSpec * _dataMin
                            ' Type 2 plots the count against its own mean, with sigma sqrt(c) for
                            ' every point.
                            Case 2
                                _xbarRows(_obsIndex).SSTotal = _xbarRows(_obsIndex).Ewmaxbar
                                _lowerLimit = _controlLimit
                                LimitCalculator.UpdateChartLimits(_upperLimit, _lowerLimit, _obsIndex, _precision, _chartParams, _xbarRows, _sigmaValue, _meanValue)
                                _xbarRows(_obsIndex).Rprilimits.Upper = _chartParams.UpperSpec : _xbarRows(_obsIndex).Rprilimits.Lower = _chartParams.LowerSpec
                            ' Type 3 plots the count per unit, with the sigma divided by the
                            ' square root of each row's denominator.
                            Case 3
                                _xbarRows(_obsIndex).SSTotal = _xbarRows(_obsIndex).Ewmaxbar / _xbarRows(_obsIndex).Range
                                _lowerLimit = _controlLimit / Math.Sqrt(_dataMin)
                                LimitCalculator.UpdateChartLimits(_upperLimit, _lowerLimit, _obsIndex, _precision, _chartParams, _xbarRows, _sigmaValue, _meanValue)
                                _xbarRows(_obsIndex).Rprilimits.Upper = _chartParams.UpperSpec : _xbarRows(_obsIndex).Rprilimits.Lower = _chartParams.LowerSpec
                        End Select
                    End If
                Next _obsIndex
                ChartHelpers.PollForCancel()
                ' The lower tracked value is clamped at zero because these charts plot
                ' non-negative quantities.
                If _chartParams.pBarLow(_precision) < 0.0# Then _chartParams.pBarLow(_precision) = 0.0#
                ' Set up the run for the trend plot.
                If _chartParams.showtrend = 1 Then ControlChartRules.Advance(_precision, _chartParams.obscount, 99, _chartParams.RangeChart, _xbarRows, _chartParams.axbar(_precision), _chartParams.bxbar(_precision), _panelForm)
            Next _precision

            'Read in the upper and lower segment line points
            If _groupSize <> 0 Then
                ' For each segment, _pointIndices ends up as the lowest accepted row and _rowOrder
                ' as the highest; a segment with no rows keeps Last and 0.
                ReDim _pointIndices(_visibleCount)
                For _precision = 1 To _visibleCount
                    _pointIndices(_precision) = _chartParams.Last
                Next
                ReDim _rowOrder(_visibleCount)
                For _obsIndex = 1 To _chartParams.obscount
                    _precision = Math.Abs(_xbarRows(_obsIndex).Segment)
                    If _precision > 0 Then
                        _endRow = _xbarRows(_obsIndex).Row
                        If _endRow > _rowOrder(_precision) Then _rowOrder(_precision) = _endRow
                        If _endRow < _pointIndices(_precision) Then _pointIndices(_precision) = _endRow
                    End If
                Next _obsIndex
            End If

            'get means into table for 'fixedmean' feature
            If _exportRowCount = 1 Then
                ' When StageType is 0 there is one fixedxbar, so the last segment's value is the
                ' one kept; otherwise each segment writes its own weight.
                For _precision = 1 To _visibleCount
                    ' With no fixed mean, the computed center is stored; otherwise the reference
                    ' value is stored again unchanged.
                    If _chartParams.FixedMeanInt = 0 Then
                        If _chartParams.StageType = 0 Then
                            _chartParams.fixedxbar = _gridValues(_precision, 1)
                        Else
                            _weights(_precision) = _gridValues(_precision, 1)
                        End If
                    Else
                        If _chartParams.StageType = 0 Then
                            _chartParams.fixedxbar = _gridValues(_precision, 0)
                        Else
                            _weights(_precision) = _gridValues(_precision, 0)
                        End If
                    End If
                Next
            End If

            If _exportRowCount = 2 Then
                If _visibleCount > 1 Then
                    RowN = 1
                    ' A new text piece is appended each time Segment changes, including a change
                    ' to a negative value. GroupD is the number of observations before the change,
                    ' so segments 1, 1, 1, 2 give GroupD = 3.
                    For obs = 1 To _chartParams.obscount
                        If _xbarRows(obs).Segment <> RowN Then
                            GroupD = obs - 1
                            _fileName &= StringTable.ReadString(50523) & GroupD.ToString() & GlobalSettings.PrinterName & StringTable.ReadString(20641)
                            RowN = _xbarRows(obs).Segment
                        End If
                    Next obs
                Else
                    ' With a single segment there are no boundaries to describe, so the text is
                    ' cleared.
                    _fileName = ""
                End If
            End If
        End Sub
    End Class
End Namespace
