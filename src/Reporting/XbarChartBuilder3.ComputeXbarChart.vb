' Builds per-point values and per-segment center lines and limits for an attribute control chart
' in which each row gives a count and a size. The method first scans the union of the calculation
' and chart row ranges. Each filtered, included and valid row becomes a point in _points, tagged
' with its calculation segment, and points inside a segment add to that segment's totals. Each
' segment's center and sigma are then derived from those totals, and every point in the segment is
' passed to LimitCalculator and, when trend display is on, to ControlChartRules.Advance. An error
' ends the method early through _formError, leaving the shared _parms arrays partly filled.
#Region "Imports"
Imports System.Math
#End Region


Namespace Reporting

    Partial Friend NotInheritable Class XbarChartBuilder3

        Private Sub ComputeXbarChart()


            ' Both ranges come from the same RowStop. The scan below covers the union of CalcRows
            ' and ChartRows, but only CalcRows segments define totals and limits.
            Call ControlChartRules.SetRowRange(_parms.RowStop, _parms.CalcRows)
            Call ControlChartRules.SetRowRange(_parms.RowStop, _parms.ChartRows)
            _parms.First = _parms.CalcRows.First
            _parms.Last = _parms.CalcRows.Last
            If _parms.ChartRows.Last > _parms.Last Then _parms.Last = _parms.ChartRows.Last
            If _parms.ChartRows.First < _parms.First Then _parms.First = _parms.ChartRows.First
            ' _colorIndex holds the number of calculation segments, and every per-segment array
            ' below is walked from 1 to _colorIndex.
            _colorIndex = _parms.CalcRows.NumSegments

            ' A span of one row or fewer (Last <= First) sets the error text and stops before any
            ' array is sized.
            If _parms.Last <= _parms.First Then
                _formError = StringTable.ReadString(949662)
                Exit Sub
            End If

            ReDim _parms.dsum(_colorIndex)
            ReDim _parms.nSum(_colorIndex)
            ReDim _parms.Count(_colorIndex)
            ReDim _parms.axbar(_colorIndex)
            ReDim _parms.bxbar(_colorIndex)
            ReDim _gridValues(_colorIndex, 2)
            ReDim _weights(_colorIndex)
            _parms.pBarLow = New Double(_colorIndex) {}
            _parms.pBarUp = New Double(_colorIndex) {}
            ReDim _dataValues(_parms.NumVars)
            ' These form three low/high pairs, each seeded with a huge positive low and a huge
            ' negative high. They are passed to AdjustLimit for each kept point, for the size
            ' values, the count/size ratios and the counts.
            _labelOffset = 1.7E+308
            _labelAngle = -1.7E+308
            _bottomPadding = _labelOffset
            _topPadding = _labelAngle
            _rightPadding = 1.7E+308
            _leftPadding = -1.7E+308

            Dim k, jj, lastRow As Integer
            With _panel
                Call StyleMapper.AppendLine(.RichTextBox_Notes, StringTable.ReadString(824021))
            End With

            ' With _sortKey 1 the coefficient array is cleared here and refilled from the used
            ' centers at the end of this method; otherwise its existing values are read as fixed
            ' centers.
            If _sortKey = 1 Then ReDim _coefficients(_colorIndex)

            ReDim _tagItems(_gridLines)
            _parms.obscount = 0
            ' These arrays are sized to Last because at most one point is kept per row. _points is
            ' trimmed to obscount after the scan; the label arrays are not.
            ReDim _points(_parms.Last)
            ReDim _labelNames(_parms.Last)
            ReDim _exportPaths(_parms.Last)
            For _currentRow = _parms.First To _parms.Last
                ' Cancellation is polled every 100 rows, and once more after the loop.
                If _currentRow Mod 100 = 0 Then ChartHelpers.PollForCancel()
                If FilterEvaluator.CanShowRow(_currentRow, True) Then
                    _includeRow = IsRowIncluded(_currentRow)
                    If _includeRow Then
                        Call ProcDataHelpers.LoadRowValuesOrBlank(_currentRow, _lastVarSlot, _valueItems, _tagItems, _missingCount)
                        ' A missing label or point-label value is subtracted back out of the
                        ' missing count, so only missing data values reject the row.
                        If _missingCount <> 0 Then
                            If _parms.LabelVar > 0 Then
                                If _valueItems(_labelVarSlot).IsMissing Then _missingCount = _missingCount - 1
                            End If
                            If _parms.PointLabelVar > 0 Then
                                If _valueItems(_pointLabelVarSlot).IsMissing Then _missingCount = _missingCount - 1
                            End If
                        End If

                        ' Validation rejects a row by setting _missingCount to 1 when the count or
                        ' size is negative, the size is zero, or (except for chart type 3) the
                        ' count exceeds the size. For chart type 2 the size is the count itself,
                        ' with 0 raised to 1 so that a zero count is still kept.
                        If _missingCount = 0 Then
                            _countValue = 0.0R
                            _sizeValue = 0.0R
                            If _countVar > 0 Then _countValue = CDbl(_tagItems(_countVar))
                            If _sizeVar > 0 Then _sizeValue = CDbl(_tagItems(_sizeVar))
                            If _countValue < 0.0R Then _missingCount = 1
                            If _sizeValue < 0.0R Then _missingCount = 1
                            If _parms.ChartType = 2 Then
                                _sizeValue = _countValue
                                If _sizeValue = 0.0R Then _sizeValue = 1.0R
                            End If
                            If _sizeValue = 0.0R Then _missingCount = 1
                            If _parms.ChartType <> 3 Then
                                If _sizeValue < _countValue Then _missingCount = 1
                            End If
                        End If

                        If _missingCount = 0 Then
                            _parms.obscount = _parms.obscount + 1
                            _points(_parms.obscount).Row = _currentRow
                            _points(_parms.obscount).Segment = -1
                            ' The last segment whose first row is at or before this row wins: the
                            ' index is positive if the row lies inside that segment and negative
                            ' if it lies past its end. Rows before every segment stay -1. Example:
                            ' with segments 10-20 and 30-40, row 35 gives 2, row 25 gives -1 and
                            ' row 5 gives -1.
                            For _tickCount = 1 To _parms.CalcRows.NumSegments
                                If _parms.CalcRows.rFirst(_tickCount) <= _currentRow Then
                                    If _currentRow <= _parms.CalcRows.RLast(_tickCount) Then
                                        _points(_parms.obscount).Segment = _tickCount
                                    Else
                                        _points(_parms.obscount).Segment = -_tickCount
                                    End If
                                End If
                            Next _tickCount
                            _reportPage = _points(_parms.obscount).Segment
                            ' xbar is count/size, Range keeps the size and Ewmaxbar keeps the raw
                            ' count. Only points with a positive segment add to that segment's
                            ' totals, although points with a negative segment still get limits
                            ' from segment Abs(Segment) below.
                            _points(_parms.obscount).xbar = _countValue / _sizeValue
                            _points(_parms.obscount).Range = _sizeValue
                            _points(_parms.obscount).Ewmaxbar = _countValue
                            If _reportPage > 0 Then
                                _parms.dsum(_reportPage) = _parms.dsum(_reportPage) + _countValue
                                _parms.nSum(_reportPage) = _parms.nSum(_reportPage) + _sizeValue
                                _parms.Count(_reportPage) = _parms.Count(_reportPage) + 1
                            End If
                            Call SpecialFunctions.AdjustLimit(_sizeValue, _labelOffset, _labelAngle)
                            Call SpecialFunctions.AdjustLimit(_points(_parms.obscount).xbar, _bottomPadding, _topPadding)
                            Call SpecialFunctions.AdjustLimit(_countValue, _rightPadding, _leftPadding)
                            ' The x label is the formatted label value, or the row number when
                            ' there is no label variable or its text is empty.
                            If _parms.LabelVar > 0 Then
                                _footerText = CStr(_tagItems(_parms.LabelVar))
                                If _footerText > "" Then
                                    _labelNames(_parms.obscount) = ProcDataHelpers.FormatValue(_footerText, _factorsB(1))
                                Else
                                    _labelNames(_parms.obscount) = Format(_currentRow, "")
                                End If
                            Else
                                _labelNames(_parms.obscount) = Format(_currentRow, "")
                            End If
                            ' Point labels are stored in _exportPaths and are blank when absent.
                            If _parms.PointLabelVar > 0 Then
                                _footerText = CStr(_tagItems(_parms.PointLabelVar))
                                If _footerText > "" Then
                                    _exportPaths(_parms.obscount) = ProcDataHelpers.FormatValue(_footerText, _pointLabelVarFactors(1))
                                Else
                                    _exportPaths(_parms.obscount) = ""
                                End If
                            Else
                                _exportPaths(_parms.obscount) = ""
                            End If
                        End If
                    End If
                End If
            Next _currentRow

            Call ChartHelpers.PollForCancel()
            ReDim Preserve _points(_parms.obscount)
            For _reportPage = 1 To _colorIndex
                ' A segment with no positive size total or no counted point sets the error text
                ' and ends the method, so later segments get no centers.
                If _parms.nSum(_reportPage) <= 0 Or _parms.Count(_reportPage) < 1 Then
                    _formError = StringTable.ReadString(867600)
                    Exit Sub
                End If
                'Set center lines
                If _parms.FixedMeanInt = 0 Then
                    ' Column 0 holds the fixed center: 0 when no fixed mean is set; otherwise
                    ' fixedxbar for StageType 0, or the per-segment value from _markerValues or
                    ' _coefficients depending on _sortKey.
                    _gridValues(_reportPage, 0) = 0.0R
                Else
                    If _parms.StageType = 0 Then
                        _gridValues(_reportPage, 0) = _parms.fixedxbar
                    Else
                        If _sortKey = 1 Then
                            _gridValues(_reportPage, 0) = _markerValues(_reportPage)
                        Else
                            _gridValues(_reportPage, 0) = _coefficients(_reportPage)
                        End If
                    End If
                End If
                If _parms.ChartType <> 2 Then
                    ' Columns 1 and 2 both hold the pooled center. For types other than 2 this is
                    ' total count over total size, e.g. 30 in 600 gives 0.05, and _weights holds
                    ' the average size. For type 2 it is the mean count per point, and _weights
                    ' holds that same mean.
                    _gridValues(_reportPage, 1) = _parms.dsum(_reportPage) / _parms.nSum(_reportPage)
                    _gridValues(_reportPage, 2) = _gridValues(_reportPage, 1)
                    _weights(_reportPage) = _parms.nSum(_reportPage) / _parms.Count(_reportPage)
                Else
                    _gridValues(_reportPage, 1) = _parms.dsum(_reportPage) / _parms.Count(_reportPage)
                    _gridValues(_reportPage, 2) = _gridValues(_reportPage, 1)
                    _weights(_reportPage) = _gridValues(_reportPage, 1)
                End If
                ' _limitColumn picks the fixed center in column 0 when it is usable: strictly
                ' between 0 and 1 for types 0 and 1, or positive for the other types. Otherwise it
                ' falls back to the pooled center in column 1. When no fixed mean is set, column 0
                ' is 0, so column 1 is used.
                _scaleMax = _gridValues(_reportPage, 0)
                If _parms.ChartType <= 1 Then
                    If _scaleMax > 0.0R And _scaleMax < 1.0R Then
                        _limitColumn = 0
                    Else
                        _limitColumn = 1
                    End If
                Else
                    If _scaleMax > 0.0R Then
                        _limitColumn = 0
                    Else
                        _limitColumn = 1
                    End If
                End If
                ' _scaleMin is the per-unit spread of the chosen center: sqrt(p(1-p)) for types 0
                ' and 1, as in binomial charts, and sqrt(c) for other types, as in Poisson charts.
                ' For example, p = 0.1 gives 0.3.
                If _parms.ChartType <= 1 Then
                    _scaleMin = Sqrt(_gridValues(_reportPage, _limitColumn) * (1.0R - _gridValues(_reportPage, _limitColumn)))
                Else
                    _scaleMin = Sqrt(_gridValues(_reportPage, _limitColumn))
                End If
                ' The bounds pair and this segment's pBarLow/pBarUp are reset before
                ' LimitCalculator works through the segment's points.
                _barSpacing = 1.7E+308
                _barWidth = -1.7E+308
                _parms.pBarLow(_reportPage) = 1.7E+308
                _parms.pBarUp(_reportPage) = -1.7E+308
                For _lineStyle = 1 To _parms.obscount
                    If _lineStyle Mod 100 = 0 Then ChartHelpers.PollForCancel()
                    If Math.Abs(_points(_lineStyle).Segment) <> _reportPage Then Continue For
                    _sizeValue = _points(_lineStyle).Range
                    _tickOffset = _gridValues(_reportPage, _limitColumn)
                    ' For each type, SSTotal is the plotted value, _tickOffset the center and
                    ' _tickSpacing the sigma for this point's size. With p = 0.1 and n = 100, type
                    ' 0 plots the ratio with sigma 0.3/10 = 0.03, and type 1 plots the count with
                    ' center 10 and sigma 0.3*10 = 3. Type 2 plots the count with sigma sqrt(c),
                    ' and type 3 plots count/size with sigma sqrt(u)/sqrt(n). Spec limits are
                    ' scaled by size only for type 1.
                    Select Case _parms.ChartType
                        Case 0
                            _points(_lineStyle).SSTotal = _points(_lineStyle).xbar
                            _tickSpacing = _scaleMin / Sqrt(_sizeValue)
                            Call LimitCalculator.UpdateChartLimits(_tickOffset, _tickSpacing, _lineStyle, _reportPage, _parms, _points, _barSpacing, _barWidth)
                            _points(_lineStyle).Rprilimits.Upper = _parms.UpperSpec
                            _points(_lineStyle).Rprilimits.Lower = _parms.LowerSpec
                        Case 1
                            _tickOffset = _tickOffset * _sizeValue
                            _points(_lineStyle).SSTotal = _points(_lineStyle).Ewmaxbar
                            _tickSpacing = _scaleMin * Sqrt(_sizeValue)
                            Call LimitCalculator.UpdateChartLimits(_tickOffset, _tickSpacing, _lineStyle, _reportPage, _parms, _points, _barSpacing, _barWidth)
                            _points(_lineStyle).Rprilimits.Upper = _parms.UpperSpec * _sizeValue
                            _points(_lineStyle).Rprilimits.Lower = _parms.LowerSpec * _sizeValue
                        Case 2
                            _points(_lineStyle).SSTotal = _points(_lineStyle).Ewmaxbar
                            _tickSpacing = _scaleMin
                            Call LimitCalculator.UpdateChartLimits(_tickOffset, _tickSpacing, _lineStyle, _reportPage, _parms, _points, _barSpacing, _barWidth)
                            _points(_lineStyle).Rprilimits.Upper = _parms.UpperSpec
                            _points(_lineStyle).Rprilimits.Lower = _parms.LowerSpec
                        Case 3
                            _points(_lineStyle).SSTotal = _points(_lineStyle).Ewmaxbar / _points(_lineStyle).Range
                            _tickSpacing = _scaleMin / Sqrt(_sizeValue)
                            Call LimitCalculator.UpdateChartLimits(_tickOffset, _tickSpacing, _lineStyle, _reportPage, _parms, _points, _barSpacing, _barWidth)
                            _points(_lineStyle).Rprilimits.Upper = _parms.UpperSpec
                            _points(_lineStyle).Rprilimits.Lower = _parms.LowerSpec
                        ' A point of any other chart type is skipped and gets no limits.
                        Case Else
                            Continue For
                    End Select
                Next _lineStyle
                Call ChartHelpers.PollForCancel()
                ' The segment's lower bound is clamped at zero.
                If _parms.pBarLow(_reportPage) < 0.0R Then _parms.pBarLow(_reportPage) = 0.0R
                If _parms.showtrend = 1 Then
                    ' Trend analysis runs only after every point of the segment has limits, and it
                    ' writes that segment's axbar and bxbar.
                    Call ControlChartRules.Advance(_reportPage, _parms.obscount, 99, _parms.RangeChart, _points, _parms.axbar(_reportPage), _parms.bxbar(_reportPage), _panel)
                End If
            Next _reportPage
            ' For each segment, the smallest and largest source row are found among points that
            ' map to it by Abs(Segment). The minimum starts at Last and the maximum at 0, so any
            ' row replaces them.
            If _addPoints <> 0 Then
                ReDim _offsetIndices(_colorIndex)
                For _reportPage = 1 To _colorIndex
                    _offsetIndices(_reportPage) = _parms.Last
                Next _reportPage
                ReDim _lengthIndices(_colorIndex)
                For _lineStyle = 1 To _parms.obscount
                    _reportPage = Math.Abs(_points(_lineStyle).Segment)
                    If _reportPage <= 0 Then Continue For
                    _currentRow = _points(_lineStyle).Row
                    If _currentRow > _lengthIndices(_reportPage) Then _lengthIndices(_reportPage) = _currentRow
                    If _currentRow < _offsetIndices(_reportPage) Then _offsetIndices(_reportPage) = _currentRow
                Next
            End If
            ' With _sortKey 1 the centers just used are saved back: the pooled center when no
            ' fixed mean is set, otherwise the fixed one. With StageType 0, fixedxbar is
            ' overwritten for each segment, so the last segment's value remains.
            If _sortKey = 1 Then
                For _reportPage = 1 To _colorIndex
                    If _parms.FixedMeanInt = 0 Then
                        If _parms.StageType = 0 Then
                            _parms.fixedxbar = _gridValues(_reportPage, 1)
                        Else
                            _coefficients(_reportPage) = _gridValues(_reportPage, 1)
                        End If
                    Else
                        If _parms.StageType = 0 Then
                            _parms.fixedxbar = _gridValues(_reportPage, 0)
                        Else
                            _coefficients(_reportPage) = _gridValues(_reportPage, 0)
                        End If
                    End If
                Next
            End If

            ' With _sortKey 2 and several segments, text is appended to _fileName at each change
            ' in the signed Segment along the point list, carrying the index of the last point
            ' before the change. With one segment the name is cleared.
            If _sortKey = 2 Then
                If (_colorIndex > 1) Then
                    k = 1
                    For jj = 1 To _parms.obscount
                        If _points(jj).Segment <> k Then
                            lastRow = jj - 1
                            _fileName &= StringTable.ReadString(50523) & lastRow.ToString & GlobalSettings.PrinterName & StringTable.ReadString(20641)
                            k = _points(jj).Segment
                        End If
                    Next jj
                Else
                    _fileName = ""
                End If
            End If
        End Sub

    End Class
End Namespace
