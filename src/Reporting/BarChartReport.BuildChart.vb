' Builds the statistics behind a segmented control chart. It works out which rows to read, turns
' each usable grid row or data row into an entry in _subgroups (mean, range, standard deviation,
' labels, segment number) and adds these into totals for each calculation segment. For each
' segment it then turns the totals into a grand mean, an average range, an average and a pooled
' standard deviation, or moving-range and individual-value estimates when every subgroup holds one
' value. It then settles the sigma and centre to use and hands off to CalculateControlLimits and
' ComputeCapabilityIndices. Every 1000 rows it polls for cancel and writes a progress line to the
' notes box.
Option Strict Off
Option Explicit On

Namespace Reporting
Partial Friend NotInheritable Class BarChartReport

    '=== Graph/Chart ==========================================================================================

    Private Sub BuildChart()

        ' segmentNo, obsIndex and lastRow only serve the segment-boundary text built near the end.
        ' lastRow holds a subgroup index, not a sheet row.
        Dim segmentNo As Integer
        Dim obsIndex As Integer
        Dim lastRow As Integer
        Dim row As Integer

        ' Both row ranges are fitted against RowStop. First and Last then become the union of the
        ' calculation and chart spans, so rows needed by either are read. Example: CalcRows
        ' 10..200 and ChartRows 1..150 give First 1 and Last 200.
        ControlChartRules.SetRowRange(_parameters.RowStop, _parameters.CalcRows)
        ControlChartRules.SetRowRange(_parameters.RowStop, _parameters.ChartRows)
        _parameters.First = _parameters.CalcRows.First
        _parameters.Last = _parameters.CalcRows.Last
        If _parameters.ChartRows.Last > _parameters.Last Then
            _parameters.Last = _parameters.ChartRows.Last
        End If
        If _parameters.ChartRows.First < _parameters.First Then
            _parameters.First = _parameters.ChartRows.First
        End If
        ' When Last is not above First (for example both 5), the build stops with footer text from
        ' _categoryNames(116), and no array below is sized.
        If _parameters.Last <= _parameters.First Then
            _footerText = _categoryNames(116)
            Exit Sub
        End If
        ' With input type 0, the loop below reads subgroups row by row from _cellGrid, so the
        ' variable count is set to the subgroup size.
        If _parameters.InputType = 0 Then
            ComputeSubgroupSizes()
            BuildSubgroups()
            _parameters.NumVars = _parameters.SubgroupSize
        End If

        ' Per-segment arrays are indexed by a positive segment number from 1 to NumSegments. In
        ' the four-column tables, column 0 holds a fixed or chosen value. In _rightGrid, column 1
        ' is the pooled SD, column 2 comes from the average range and column 3 from the average
        ' SD.
        _subsetStart = _parameters.CalcRows.NumSegments
        ReDim _zValues(_subsetStart)
        ReDim _xValues(_subsetStart)
        ReDim _yValues(_subsetStart)
        ReDim _rankIndexes(_subsetStart)
        ReDim _bandValues(_subsetStart)
        ReDim _matrixA(_subsetStart, 3)
        ReDim _matrixB(_subsetStart, 3)
        ReDim _covarianceMatrix(_subsetStart, 3)
        ReDim _trendSeries(_subsetStart)
        ReDim _meanTable(_subsetStart, 3)
        ReDim _weightMatrix(_subsetStart, 3)
        ReDim _projectionMatrix(_subsetStart, 3)
        ReDim _leftGrid(_subsetStart, 3)
        ReDim _centerGrid(_subsetStart, 3)
        ReDim _psiSeries(_subsetStart)
        ReDim _scatterX(_subsetStart)
        ReDim _scatterY(_subsetStart)
        If _subsetCount = 1 Then
            ReDim _rightGrid(_subsetStart, 3)
            ReDim _transformA(_subsetStart, 3)
        End If
        ReDim _scatterResiduals(_subsetStart)
        ReDim _scatterWeights(_subsetStart)
        ReDim _centerValues(_subsetStart, 3)
        ReDim _transformC(_subsetStart, 3)
        ReDim _selectedIndexes(_subsetStart)
        ReDim _excludedIndexes(_subsetStart)
        ' _residualsB is sized per variable, not per segment. It keeps the current subgroup's
        ' values by column so the SD pass can revisit them once the mean is known.
        ReDim _residualsB(_parameters.NumVars)
        ReDim _mergeIndexes(_subsetStart)
        ReDim _mergeCounts(_subsetStart)
        ReDim _parameters.mincount(_subsetStart)
        ReDim _parameters.XCenter(_subsetStart)
        ReDim _parameters.XSigma(_subsetStart)
        ReDim _parameters.arbar(_subsetStart)
        ReDim _parameters.axbar(_subsetStart)
        ReDim _parameters.brbar(_subsetStart)
        ReDim _parameters.ScaledXBarHigh(_subsetStart)
        ReDim _parameters.rcenter(_subsetStart)
        ReDim _parameters.rsigma(_subsetStart)
        ReDim _parameters.Mean(_subsetStart)
        ReDim _parameters.Sigma(_subsetStart)
        ReDim _parameters.capcount(_subsetStart)
        ReDim _parameters.cl3Lower(_subsetStart)
        ReDim _parameters.cl3upper(_subsetStart)
        ReDim _parameters.cl4lower(_subsetStart)
        ReDim _parameters.cl4upper(_subsetStart)
        ReDim _parameters.PrcntUs(_subsetStart)
        ReDim _parameters.PrcntLs(_subsetStart)
        ReDim _parameters.LimitBins(_subsetStart, 7)
        ReDim _parameters.bincount(_subsetStart, 7)
        ReDim _parameters.CpkFirst(_subsetStart)
        ReDim _parameters.CpkSecond(_subsetStart)
        ReDim _parameters.cpk(_subsetStart)
        ReDim _parameters.CapabilityCp(_subsetStart)
        ReDim _parameters.ztarget(_subsetStart)
        ReDim _parameters.zlower(_subsetStart)
        ReDim _parameters.zupper(_subsetStart)
        ReDim _parameters.cpLower(_subsetStart)
        ReDim _parameters.cpUpper(_subsetStart)
        ReDim _parameters.cpkLower(_subsetStart)
        ReDim _parameters.cpkUpper(_subsetStart)
        ReDim _parameters.Freq(_subsetStart, 10)
        ReDim _parameters.xbarLow(_subsetStart)
        ReDim _parameters.xbarUp(_subsetStart)
        ReDim _parameters.sbarLow(_subsetStart)
        ReDim _parameters.sbarUp(_subsetStart)
        ReDim _parameters.rbarLow(_subsetStart)
        ReDim _parameters.rbarUp(_subsetStart)
        ReDim _parameters.Count(_subsetStart)
        ReDim _scatterGroups(_subsetStart)
        ReDim _levelIndexes(_subsetStart)
        ReDim _levelCounts(_subsetStart)
        ' _smoothedSeries gets 1001 slots (0 to 1000), taken from _rowHeight.
        _rowHeight = 1000
        _fontSizeIndex = 0
        ReDim _smoothedSeries(_rowHeight)
        ' These pairs are seeded at +1.7E+308 and -1.7E+308 as low and high trackers passed to
        ' AdjustLimit: subgroup ranges (_bandWidth, _lowerBoundary), subgroup means (_offsetF,
        ' _offsetE) and subgroup SDs (_epsilonValue, _deltaValue). Throughout this method,
        ' -1.7E+308 also serves as the no-value marker.
        _bandWidth = 1.7E+308
        _lowerBoundary = -1.7E+308
        _offsetF = _bandWidth
        _offsetE = _lowerBoundary
        _epsilonValue = 1.7E+308
        _deltaValue = -1.7E+308

        ' mincount starts at the full variable count for each segment and only moves down as
        ' smaller subgroups appear. MaxCount starts at 0 and only moves up. _weightedSum and
        ' _dataMax form the low and high pair for single data values, including rows outside any
        ' segment.
        For CapIndex = 1 To _subsetStart
            _parameters.mincount(CapIndex) = _parameters.NumVars
        Next
        _parameters.MaxCount = 0
        _dataMax = -1.7E+308
        _weightedSum = 1.7E+308
        StyleMapper.AppendLine(_panel.RichTextBox_Notes, _categoryNames(34))

        ' Grid path: one candidate subgroup per _cellGrid row up to _maxGroupCount. obscount
        ' counts the rows kept, so _subgroups is filled densely from 1 while each entry's Row
        ' keeps its grid row.
        If _parameters.InputType = 0 Then
            ReDim _attachedObjects(_parameters.SubgroupSize)
            _parameters.obscount = 0
            ReDim _subgroups(_maxGroupCount)
            ReDim _xbarLabels(_maxGroupCount)
            ReDim _tableHeaders(_maxGroupCount)
            For row = 1 To _maxGroupCount
                ' _isRowSelected is re-created for every row, so no flag carries over from the
                ' previous row. Cells whose entry is True are skipped as missing in the passes
                ' below.
                ReDim _isRowSelected(_parameters.SubgroupSize)
                ' Every 1000th row gives the user a chance to cancel and writes a progress line.
                If row Mod 1000 = 0 Then
                    ChartHelpers.PollForCancel()
                    StyleMapper.AppendLine(_panel.RichTextBox_Notes, _logPath & StringTable.ReadString(437982) & CStr(row))
                End If
                ' The helper fills _attachedObjects with this row's cells and _isRowSelected with
                ' flags. It also sets _leftOffset, which the code below treats as the row's
                ' missing count.
                ProcDataHelpers.MarkMissingCells(row, _parameters.SubgroupSize, _cellGrid, _isRowSelected, _attachedObjects, _leftOffset)
                ' A blank label cell is not a missing measurement, so it is taken back out of the
                ' count. Example: a blank label plus one blank value gives 2, which becomes 1.
                If _leftOffset <> 0 AndAlso _parameters.LabelVar > 0 AndAlso _valueItems(_exclusionCount).IsMissing Then
                    _leftOffset -= 1
                End If
                ' Rows with fewer missing cells than the subgroup size become subgroups. Dropped
                ' rows use no index in _subgroups.
                If _leftOffset < _parameters.SubgroupSize Then
                    _parameters.obscount += 1
                    _barCount = _parameters.obscount
                    _subgroups(_parameters.obscount).Row = row
                    _subgroups(_parameters.obscount).Segment = -1
                    ' Every segment whose first row is at or before this row is checked in loop
                    ' order, and the last such segment wins. The result is +k inside segment k, -k
                    ' past the end of segment k, and -1 before any segment starts. Example:
                    ' segments 1..50 and 60..100 give row 55 → -1, row 70 → 2 and row 120 → -2.
                    For _pageCount = 1 To _parameters.CalcRows.NumSegments
                        If _parameters.CalcRows.rFirst(_pageCount) <= row Then
                            If row <= _parameters.CalcRows.RLast(_pageCount) Then
                                _subgroups(_parameters.obscount).Segment = _pageCount
                            Else
                                _subgroups(_parameters.obscount).Segment = -_pageCount
                            End If
                        End If
                    Next
                    ' CapIndex caches the segment number. It indexes the per-segment totals only
                    ' when positive, so rows between or after segments appear on the chart but add
                    ' nothing to segment totals.
                    CapIndex = _subgroups(_parameters.obscount).Segment
                    _subgroups(_parameters.obscount).Missing = _leftOffset
                    ' The x-axis label comes from the column just after the subgroup's values and
                    ' is passed through FormatValue. A blank cell, or no label variable, falls
                    ' back to the grid row number.
                    If _parameters.LabelVar > 0 Then
                        StatusLabel = CStr(_cellGrid(row, _parameters.SubgroupSize + 1))
                        If StatusLabel > "" Then
                            _xbarLabels(_parameters.obscount) = ProcDataHelpers.FormatValue(StatusLabel, _labelVarFactors(1))
                        Else
                            _xbarLabels(_parameters.obscount) = Format(row, "")
                        End If
                    Else
                        _xbarLabels(_parameters.obscount) = Format(row, "")
                    End If
                    ' Point labels come from the second column after the values. A blank cell or
                    ' no point-label variable gives an empty label.
                    If _parameters.PointLabelVar > 0 Then
                        StatusLabel = CStr(_cellGrid(row, _parameters.SubgroupSize + 2))
                        If StatusLabel > "" Then
                            _tableHeaders(_parameters.obscount) = ProcDataHelpers.FormatValue(StatusLabel, _pointLabelVarFactors(1))
                        Else
                            _tableHeaders(_parameters.obscount) = ""
                        End If
                    Else
                        _tableHeaders(_parameters.obscount) = ""
                    End If
                    ' These are reset for each subgroup. _groupCount counts present values,
                    ' _offsetD is first their sum and later their mean, and _scaleD/_scaleC are
                    ' the subgroup's low/high pair. Range is taken as the high minus the low.
                    _groupCount = 0
                    _offsetD = 0.0#
                    _scaleD = 1.7E+308
                    _scaleC = -1.7E+308
                    ' RawData is first made as long as the variable count and filled densely with
                    ' present values only, then trimmed to _groupCount. Example: 3, missing, 7
                    ' gives RawData(1)=3, RawData(2)=7 and NumRawData 2.
                    ReDim Preserve _subgroups(_barCount).RawData(_parameters.NumVars)
                    For _pageCount = 1 To _parameters.NumVars
                        If Not _isRowSelected(_pageCount) Then
                            _offsetA = CDbl(_attachedObjects(_pageCount))
                            _residualsB(_pageCount) = _offsetA
                            ' The first AdjustLimit feeds the pair for all data; the second feeds
                            ' this subgroup's own pair.
                            SpecialFunctions.AdjustLimit(_offsetA, _weightedSum, _dataMax)
                            SpecialFunctions.AdjustLimit(_offsetA, _scaleD, _scaleC)
                            _offsetD += _residualsB(_pageCount)
                            _groupCount += 1
                            _subgroups(_barCount).RawData(_groupCount) = _offsetA
                        End If
                    Next
                    _subgroups(_barCount).NumRawData = _groupCount
                    ReDim Preserve _subgroups(_barCount).RawData(_groupCount)
                    _subgroups(_barCount).Range = _scaleC - _scaleD
                    ' Segment totals are kept as sums: subgroups, values, value sum and range sum.
                    ' The grand mean later is therefore weighted by value count, not by subgroup.
                    If CapIndex > 0 Then
                        _parameters.Count(CapIndex) += 1
                        _rankIndexes(CapIndex) += _groupCount
                        _centerValues(CapIndex, 1) += _offsetD
                        _bandValues(CapIndex) += _subgroups(_barCount).Range
                    End If
                    _subgroups(_barCount).Count = _groupCount
                    _offsetD /= _groupCount
                    _subgroups(_barCount).xbar = _offsetD
                    ' For each moving-average or EWMA option switched on, the subgroup's fields
                    ' start at the no-value marker. The moving average and the EWMA of means share
                    ' the Ewmaxbar and ExLimits fields.
                    If _parameters.ShowMA = 1 Then
                        _subgroups(_barCount).Ewmaxbar = -1.7E+308
                        _subgroups(_barCount).ExLimits.Upper = -1.7E+308
                        _subgroups(_barCount).ExLimits.Lower = -1.7E+308
                    End If
                    If _parameters.ShowEwmaXbar = 1 Then
                        _subgroups(_barCount).Ewmaxbar = -1.7E+308
                        _subgroups(_barCount).ExLimits.Upper = -1.7E+308
                        _subgroups(_barCount).ExLimits.Lower = -1.7E+308
                    End If
                    If _parameters.ShowEwmaR = 1 Then
                        _subgroups(_barCount).EwmaRbar = -1.7E+308
                        _subgroups(_barCount).ErLimits.Upper = -1.7E+308
                        _subgroups(_barCount).ErLimits.Lower = -1.7E+308
                    End If
                    SpecialFunctions.AdjustLimit(_subgroups(_barCount).Range, _bandWidth, _lowerBoundary)
                    SpecialFunctions.AdjustLimit(_subgroups(_barCount).xbar, _offsetF, _offsetE)
                    ' mincount keeps the smallest subgroup size in each segment and _scatterGroups
                    ' the largest. MaxCount is the largest over all kept subgroups, segmented or
                    ' not, and later picks the lookup constants and the individual-values branch.
                    If (_groupCount > 0 And CapIndex > 0) AndAlso _groupCount < _parameters.mincount(CapIndex) Then
                        _parameters.mincount(CapIndex) = _groupCount
                    End If
                    If _groupCount > _parameters.MaxCount Then
                        _parameters.MaxCount = _groupCount
                    End If
                    If CapIndex > 0 AndAlso _groupCount > _scatterGroups(CapIndex) Then
                        _scatterGroups(CapIndex) = _groupCount
                    End If
                    ' _excludedIndexes counts every subgroup in the segment. _selectedIndexes
                    ' counts only those with two or more values.
                    If CapIndex > 0 Then
                        _excludedIndexes(CapIndex) = _excludedIndexes(CapIndex) + 1
                    End If
                    If _groupCount > 1 Then
                        If CapIndex > 0 Then
                            _selectedIndexes(CapIndex) = _selectedIndexes(CapIndex) + 1
                        End If
                        ' _rowCount turns 1 after the first present value, so SsTotalCount and
                        ' _scatterY rise once for each later value. That adds n-1 degrees of
                        ' freedom per subgroup; for example, 4 values add 3.
                        _rowCount = 0
                        _subgroups(_barCount).SD = 0.0#
                        For _pageCount = 1 To _parameters.NumVars
                            If Not _isRowSelected(_pageCount) Then
                                _trendValue = _residualsB(_pageCount) - _offsetD
                                _trendValue *= _trendValue
                                ' SSTotal, _scatterX and the SD field all collect squared
                                ' deviations from the subgroup mean. SD holds the raw sum until it
                                ' is converted below.
                                _subgroups(_barCount).SSTotal += _trendValue
                                If CapIndex > 0 Then
                                    _scatterX(CapIndex) += _trendValue
                                End If
                                _subgroups(_barCount).SD += _trendValue
                                If _rowCount = 1 Then
                                    _subgroups(_barCount).SsTotalCount += 1
                                    If CapIndex > 0 Then
                                        _scatterY(CapIndex) += 1
                                    End If
                                End If
                                _rowCount = 1
                            End If
                        Next
                        ' A subgroup of identical values keeps SD 0. It still adds its degrees of
                        ' freedom to _scatterY but nothing to _scatterWeights, _scatterResiduals
                        ' or _trendSeries.
                        If _subgroups(_barCount).SD > 0.0# Then
                            ' This is the sample SD with divisor n-1. Example: 2, 4, 6 has mean 4
                            ' and squared deviations 4+0+4=8; 8/2=4, so SD is 2.
                            _subgroups(_barCount).SD = Math.Sqrt(_subgroups(_barCount).SD / (_groupCount - 1))
                            If CapIndex > 0 Then
                                ' SD²·(n-1) gives back the squared-deviation sum, so
                                ' _scatterWeights over _scatterResiduals is the segment's pooled
                                ' variance.
                                _scatterWeights(CapIndex) += _subgroups(_barCount).SD * _subgroups(_barCount).SD * (_groupCount - 1)
                                _scatterResiduals(CapIndex) += _groupCount - 1
                            End If
                            SpecialFunctions.AdjustLimit(_subgroups(_barCount).SD, _epsilonValue, _deltaValue)
                            If CapIndex > 0 Then
                                ' _trendSeries sums subgroup SDs. Divided later by the subgroup
                                ' count, it gives the segment's average SD.
                                _trendSeries(CapIndex) += _subgroups(_barCount).SD
                            End If
                        End If
                    ElseIf Not _isRowSelected(1) AndAlso CapIndex > 0 Then
                        _xValues(CapIndex) += 1
                        _zValues(CapIndex) += _residualsB(1)
                        _yValues(CapIndex) += _residualsB(1) * _residualsB(1)
                    End If
                End If
            Next
        Else
            ' Row path: sheet rows First to Last are read through the filters. _subgroups is sized
            ' to Last, because each row yields at most one subgroup.
            ReDim _attachedObjects(_columnWidth)
            _parameters.obscount = 0
            ReDim _subgroups(_parameters.Last)
            ReDim _xbarLabels(_parameters.Last)
            ReDim _tableHeaders(_parameters.Last)
            For _currentRow = _parameters.First To _parameters.Last
                If _currentRow Mod 1000 = 0 Then
                    ChartHelpers.PollForCancel()
                    StyleMapper.AppendLine(_panel.RichTextBox_Notes, StringTable.ReadString(570508) & CStr(_currentRow))
                End If
                ' A row is used only if it passes both CanShowRow and IsRowIncluded.
                If FilterEvaluator.CanShowRow(_currentRow, True) Then
                    _isLabelVisible = CellClassifier.IsRowIncluded(_currentRow)
                    If _isLabelVisible Then
                        ' Values are reached through each item's VarNo, so the k-th measurement
                        ' need not sit in column k. The missing count and label adjustment work as
                        ' in the grid path.
                        ProcDataHelpers.LoadRowValuesOrBlank(_currentRow, _exclusionCount, _valueItems, _attachedObjects, _leftOffset)
                        If _leftOffset <> 0 AndAlso _parameters.LabelVar > 0 AndAlso _valueItems(_exclusionCount).IsMissing Then
                            _leftOffset -= 1
                        End If
                        ' Here the keep test compares against NumVars, not the subgroup size.
                        If _leftOffset < _parameters.NumVars Then
                            _parameters.obscount += 1
                            _barCount = _parameters.obscount
                            _subgroups(_parameters.obscount).Row = _currentRow
                            _subgroups(_parameters.obscount).Segment = -1
                            For _pageCount = 1 To _parameters.CalcRows.NumSegments
                                If _parameters.CalcRows.rFirst(_pageCount) <= _currentRow Then
                                    If _currentRow <= _parameters.CalcRows.RLast(_pageCount) Then
                                        _subgroups(_parameters.obscount).Segment = _pageCount
                                    Else
                                        _subgroups(_parameters.obscount).Segment = -_pageCount
                                    End If
                                End If
                            Next
                            CapIndex = _subgroups(_parameters.obscount).Segment
                            _subgroups(_parameters.obscount).Missing = _leftOffset
                            If _parameters.LabelVar > 0 Then
                                ' Labels are read from the row's own LabelVar and PointLabelVar
                                ' columns, falling back to the sheet row number.
                                StatusLabel = CStr(_attachedObjects(_parameters.LabelVar))
                                If StatusLabel > "" Then
                                    _xbarLabels(_parameters.obscount) = ProcDataHelpers.FormatValue(StatusLabel, _labelVarFactors(1))
                                Else
                                    _xbarLabels(_parameters.obscount) = Format(_currentRow, "")
                                End If
                            Else
                                _xbarLabels(_parameters.obscount) = Format(_currentRow, "")
                            End If
                            If _parameters.PointLabelVar > 0 Then
                                StatusLabel = CStr(_attachedObjects(_parameters.PointLabelVar))
                                If StatusLabel > "" Then
                                    _tableHeaders(_parameters.obscount) = ProcDataHelpers.FormatValue(StatusLabel, _pointLabelVarFactors(1))
                                Else
                                    _tableHeaders(_parameters.obscount) = ""
                                End If
                            Else
                                _tableHeaders(_parameters.obscount) = ""
                            End If
                            ' The totals and SD pass below match the grid path, with
                            ' _valueItems(k).IsMissing taking the place of the grid's missing
                            ' flags.
                            _groupCount = 0
                            _offsetD = 0.0#
                            _scaleD = 1.7E+308
                            _scaleC = -1.7E+308
                            ReDim Preserve _subgroups(_barCount).RawData(_parameters.NumVars)
                            For _pageCount = 1 To _parameters.NumVars
                                If Not _valueItems(_pageCount).IsMissing Then
                                    _offsetA = CDbl(_attachedObjects(_valueItems(_pageCount).VarNo))
                                    _residualsB(_pageCount) = _offsetA
                                    SpecialFunctions.AdjustLimit(_offsetA, _weightedSum, _dataMax)
                                    SpecialFunctions.AdjustLimit(_offsetA, _scaleD, _scaleC)
                                    _offsetD += _residualsB(_pageCount)
                                    _groupCount += 1
                                    _subgroups(_barCount).RawData(_groupCount) = _offsetA
                                End If
                            Next
                            _subgroups(_barCount).NumRawData = _groupCount
                            ReDim Preserve _subgroups(_barCount).RawData(_groupCount)
                            _subgroups(_barCount).Range = _scaleC - _scaleD
                            If CapIndex > 0 Then
                                _parameters.Count(CapIndex) += 1
                                _rankIndexes(CapIndex) += _groupCount
                                _centerValues(CapIndex, 1) += _offsetD
                                _bandValues(CapIndex) += _subgroups(_barCount).Range
                            End If
                            _subgroups(_barCount).Count = _groupCount
                            _offsetD /= _groupCount
                            _subgroups(_barCount).xbar = _offsetD
                            If _parameters.ShowMA = 1 Then
                                _subgroups(_barCount).Ewmaxbar = -1.7E+308
                                _subgroups(_barCount).ExLimits.Upper = -1.7E+308
                                _subgroups(_barCount).ExLimits.Lower = -1.7E+308
                            End If
                            If _parameters.ShowEwmaXbar = 1 Then
                                _subgroups(_barCount).Ewmaxbar = -1.7E+308
                                _subgroups(_barCount).ExLimits.Upper = -1.7E+308
                                _subgroups(_barCount).ExLimits.Lower = -1.7E+308
                            End If
                            If _parameters.ShowEwmaR = 1 Then
                                _subgroups(_barCount).EwmaRbar = -1.7E+308
                                _subgroups(_barCount).ErLimits.Upper = -1.7E+308
                                _subgroups(_barCount).ErLimits.Lower = -1.7E+308
                            End If
                            SpecialFunctions.AdjustLimit(_subgroups(_barCount).Range, _bandWidth, _lowerBoundary)
                            SpecialFunctions.AdjustLimit(_subgroups(_barCount).xbar, _offsetF, _offsetE)
                            If (_groupCount > 0 And CapIndex > 0) AndAlso _groupCount < _parameters.mincount(CapIndex) Then
                                _parameters.mincount(CapIndex) = _groupCount
                            End If
                            If _groupCount > _parameters.MaxCount Then
                                _parameters.MaxCount = _groupCount
                            End If
                            If CapIndex > 0 AndAlso _groupCount > _scatterGroups(CapIndex) Then
                                _scatterGroups(CapIndex) = _groupCount
                            End If
                            If CapIndex > 0 Then
                                _excludedIndexes(CapIndex) = _excludedIndexes(CapIndex) + 1
                            End If
                            If _groupCount > 1 Then
                                If CapIndex > 0 Then
                                    _selectedIndexes(CapIndex) = _selectedIndexes(CapIndex) + 1
                                End If
                                _rowCount = 0
                                _subgroups(_barCount).SD = 0.0#
                                For _pageCount = 1 To _parameters.NumVars
                                    If Not _valueItems(_pageCount).IsMissing Then
                                        _trendValue = _residualsB(_pageCount) - _offsetD
                                        _trendValue *= _trendValue
                                        _subgroups(_barCount).SSTotal += _trendValue
                                        If CapIndex > 0 Then
                                            _scatterX(CapIndex) += _trendValue
                                        End If
                                        _subgroups(_barCount).SD += _trendValue
                                        If _rowCount = 1 Then
                                            _subgroups(_barCount).SsTotalCount += 1
                                            If CapIndex > 0 Then
                                                _scatterY(CapIndex) += 1
                                            End If
                                        End If
                                        _rowCount = 1
                                    End If
                                Next
                                If _subgroups(_barCount).SD > 0.0# Then
                                    _subgroups(_barCount).SD = Math.Sqrt(_subgroups(_barCount).SD / (_groupCount - 1))
                                    If CapIndex > 0 Then
                                        _scatterWeights(CapIndex) += _subgroups(_barCount).SD * _subgroups(_barCount).SD * (_groupCount - 1)
                                        _scatterResiduals(CapIndex) += _groupCount - 1
                                    End If
                                    SpecialFunctions.AdjustLimit(_subgroups(_barCount).SD, _epsilonValue, _deltaValue)
                                    If CapIndex > 0 Then
                                        _trendSeries(CapIndex) += _subgroups(_barCount).SD
                                    End If
                                End If
                            ElseIf Not _valueItems(1).IsMissing AndAlso CapIndex > 0 Then
                                _xValues(CapIndex) += 1
                                _zValues(CapIndex) += _residualsB(1)
                                _yValues(CapIndex) += _residualsB(1) * _residualsB(1)
                            End If
                        End If
                    End If
                End If
            Next
        End If

        ChartHelpers.PollForCancel()
        ' If no value or no subgroup was kept, the build ends with footer text from
        ' _categoryNames(117) before any per-segment work.
        If _parameters.MaxCount <= 0 Or _parameters.obscount < 1 Then
            _footerText = _categoryNames(117)
            Exit Sub
        End If
        ' _subgroups is trimmed to obscount, so its upper bound equals the kept subgroup count
        ' from here on.
        ReDim Preserve _subgroups(_parameters.obscount)

        For CapIndex = 1 To _subsetStart
            ' Constants are looked up by MaxCount, with 2 used in place of 1, because single
            ' values are charted with moving ranges of two points. _averageRange later divides the
            ' average range and _adjustedStdDev divides the average SD.
            If _parameters.MaxCount > 1 Then
                _averageRange = DistributionFunctions.CriticalValueLookup(_parameters.MaxCount, _subgroupMeans)
                _currentD3 = DistributionFunctions.ApproximateCriticalValue(_parameters.MaxCount, _rangeFactors)
                _adjustedStdDev = DistributionFunctions.GammaRatioScale(_parameters.MaxCount)
                _parameters.MeanFactorF1 = DistributionFunctions.SqrtOneMinusSquare(_parameters.MaxCount, _adjustedStdDev)
            Else
                _averageRange = DistributionFunctions.CriticalValueLookup(2, _subgroupMeans)
                _currentD3 = DistributionFunctions.ApproximateCriticalValue(2, _rangeFactors)
                _adjustedStdDev = DistributionFunctions.GammaRatioScale(2)
                _parameters.MeanFactorF1 = DistributionFunctions.SqrtOneMinusSquare(2, _adjustedStdDev)
            End If
            ' Pooling needs more than one degree of freedom. Example: _scatterX 8 over _scatterY 4
            ' gives 2; with _scatterWeights 8 and _scatterResiduals 4, the pooled SD is √2.
            ' Otherwise both entries are zeroed.
            If _scatterY(CapIndex) > 1.0# Then
                _psiSeries(CapIndex) = _scatterX(CapIndex) / _scatterY(CapIndex)
                If _subsetCount = 1 AndAlso _scatterResiduals(CapIndex) > 0.0# Then
                    _rightGrid(CapIndex, 1) = Math.Sqrt(_scatterWeights(CapIndex) / _scatterResiduals(CapIndex))
                End If
            Else
                _psiSeries(CapIndex) = 0.0#
                _rightGrid(CapIndex, 1) = 0.0#
            End If
            ' Individual values: RangeChart is forced to 0 and a moving range is built between
            ' consecutive kept subgroups across the whole series, ignoring segments. _curveScale
            ' holds the last valid mean. The first point, and any point with no valid predecessor
            ' or no mean, gets the no-value marker. Example: means 10, 13, 11 give ranges –, 3 and
            ' 2, so _percentValue is 2.5.
            If _parameters.MaxCount = 1 Then
                _parameters.RangeChart = 0
                StyleMapper.AppendLine(_panel.RichTextBox_Notes, _categoryNames(133))
                _selectionCount = 0
                _thresholdValue = 0.0#
                _curveScale = -1.7E+308
                For _barCount = 1 To _parameters.obscount
                    If _barCount Mod 1000 = 0 Then
                        ChartHelpers.PollForCancel()
                        StyleMapper.AppendLine(_panel.RichTextBox_Notes, StringTable.ReadString(570508) & CStr(_barCount))
                    End If
                    _histogramSpread = _subgroups(_barCount).xbar
                    If Not (_curveScale = -1.7E+308) And Not (_histogramSpread = -1.7E+308) Then
                        _selectionCount += 1
                        _subgroups(_barCount).Range = Math.Abs(_curveScale - _histogramSpread)
                        SpecialFunctions.AdjustLimit(_subgroups(_barCount).Range, _bandWidth, _lowerBoundary)
                        _thresholdValue += _subgroups(_barCount).Range
                    Else
                        _subgroups(_barCount).Range = -1.7E+308
                    End If
                    If _histogramSpread <> -1.7E+308 Then
                        _curveScale = _histogramSpread
                    End If
                Next
                ChartHelpers.PollForCancel()
                If _selectionCount > 0 Then
                    _percentValue = _thresholdValue / _selectionCount
                Else
                    _percentValue = 0.0#
                End If
            End If
            ' The grand mean is the segment's value sum over its value count, repeated into
            ' columns 1 to 3. Segments with no values keep whatever these columns already held.
            If _rankIndexes(CapIndex) > 0 Then
                _transformA(CapIndex, 1) = _centerValues(CapIndex, 1) / _rankIndexes(CapIndex)
                _transformA(CapIndex, 2) = _transformA(CapIndex, 1)
                _transformA(CapIndex, 3) = _transformA(CapIndex, 1)
            End If
            If _parameters.Count(CapIndex) > 0 Then
                ' For subgroups larger than one: _matrixB columns 1 to 3 take the average range,
                ' _weightMatrix columns 2 and 3 take the average SD, and _weightMatrix column 1
                ' takes the pooled SD.
                If _parameters.MaxCount > 1 Then
                    _matrixB(CapIndex, 2) = _bandValues(CapIndex) / _parameters.Count(CapIndex)
                    _matrixB(CapIndex, 3) = _matrixB(CapIndex, 2)
                    _matrixB(CapIndex, 1) = _matrixB(CapIndex, 2)
                    _weightMatrix(CapIndex, 3) = _trendSeries(CapIndex) / _parameters.Count(CapIndex)
                    _weightMatrix(CapIndex, 2) = _weightMatrix(CapIndex, 3)
                    _weightMatrix(CapIndex, 1) = _rightGrid(CapIndex, 1)
                Else
                    ' For individual values, every range column takes the average moving range and
                    ' the SD columns 2 and 3 are zero.
                    _matrixB(CapIndex, 2) = _percentValue
                    _matrixB(CapIndex, 3) = _percentValue
                    _matrixB(CapIndex, 1) = _percentValue
                    _weightMatrix(CapIndex, 3) = 0.0#
                    _weightMatrix(CapIndex, 2) = 0.0#
                    ' This needs at least two single values. The variance comes from the sums as
                    ' (Σx² − mean²·n)/(n−1), clamped at 0 in case rounding drives it negative.
                    ' Example: 2, 4, 6 gives 56 − 16·3 = 8, then 8/2 = 4 and SD 2. That SD divided
                    ' by GammaRatioScale(n) becomes _rightGrid column 1.
                    If _xValues(CapIndex) > 1.0# Then
                        _zValues(CapIndex) = _zValues(CapIndex) / _xValues(CapIndex)
                        _weightMatrix(CapIndex, 1) = (_yValues(CapIndex) - _zValues(CapIndex) * _zValues(CapIndex) * _xValues(CapIndex)) / (_xValues(CapIndex) - 1.0#)
                        If _weightMatrix(CapIndex, 1) < 0.0# Then
                            _weightMatrix(CapIndex, 1) = 0.0#
                        End If
                        _weightMatrix(CapIndex, 1) = Math.Sqrt(_weightMatrix(CapIndex, 1))
                        _meanValue = DistributionFunctions.GammaRatioScale(_xValues(CapIndex))
                        _rightGrid(CapIndex, 1) = _weightMatrix(CapIndex, 1) / _meanValue
                    End If
                End If
            End If
            ' _histogramIndex picks the column that becomes sigma. 0 picks the average-range
            ' column (2) when RangeChart is 0, otherwise the average-SD column (3). 1 picks the
            ' pooled column (1), and 2 or 3 pick fixed column 0. Any other value keeps the
            ' previous _columnIndex2.
            Select Case _histogramIndex
                Case 0
                    If _parameters.RangeChart = 0 Then
                        _columnIndex2 = 2
                    Else
                        _columnIndex2 = 3
                    End If
                Case 1
                    _columnIndex2 = 1
                Case 2, 3
                    _columnIndex2 = 0
            End Select
            _lowerLimit = _adjustedStdDev
            _parameters.MeanFactorD3 = _currentD3
            _maxRange = _averageRange
            If _subsetCount = 1 Then
                ' Sigma column 0 is gated by UseFixedMean, while mean column 0 at 558 is gated by
                ' FixedMeanInt. With staged sigma, a segment past _iterationCount takes entry
                ' _iterationCount. With a staged mean, a segment past _stepIndex takes entry
                ' _stepIndex.
                If UseFixedMean = 0 Then
                    _rightGrid(CapIndex, 0) = 0.0#
                ElseIf _parameters.StageType = 0 Then
                    _rightGrid(CapIndex, 0) = _parameters.FixedSigma
                ElseIf CapIndex <= _iterationCount Then
                    _rightGrid(CapIndex, 0) = _observationsB(CapIndex)
                Else
                    _rightGrid(CapIndex, 0) = _observationsB(_iterationCount)
                End If
            End If
            ' Column 0 of the range and SD tables comes from the column-0 sigma: expected range =
            ' sigma·_maxRange, and expected SD = sigma·_lowerLimit unless _retryCount is 1, when
            ' sigma is used as is.
            _matrixB(CapIndex, 0) = _rightGrid(CapIndex, 0) * _maxRange
            If _retryCount = 1 Then
                _weightMatrix(CapIndex, 0) = _rightGrid(CapIndex, 0)
            Else
                _weightMatrix(CapIndex, 0) = _rightGrid(CapIndex, 0) * _lowerLimit
            End If
            If _subsetCount = 1 Then
                If _parameters.FixedMeanInt = 0 Then
                    _transformA(CapIndex, 0) = 0.0#
                ElseIf _parameters.StageType = 0 Then
                    _transformA(CapIndex, 0) = _parameters.fixedxbar
                ElseIf CapIndex <= _stepIndex Then
                    _transformA(CapIndex, 0) = _observationsA(CapIndex)
                Else
                    _transformA(CapIndex, 0) = _observationsA(_stepIndex)
                End If
            End If
            ChartHelpers.PollForCancel()
            ' _leftGrid, _matrixA, _meanTable and _centerValues keep a copy of the computed
            ' columns. Column 0 of _rightGrid and _transformA is overwritten below with the chosen
            ' sigma and centre.
            _leftGrid(CapIndex, 0) = _rightGrid(CapIndex, 0)
            _matrixA(CapIndex, 0) = _matrixB(CapIndex, 0)
            _meanTable(CapIndex, 0) = _weightMatrix(CapIndex, 0)
            _centerValues(CapIndex, 0) = _transformA(CapIndex, 0)
            ' Columns 2 and 3 become sigma estimates by dividing the average range and average SD
            ' by their constants. Example: average range 6 with divisor 2 gives 3.
            _rightGrid(CapIndex, 2) = _matrixB(CapIndex, 2) / _maxRange
            _rightGrid(CapIndex, 3) = _weightMatrix(CapIndex, 3) / _lowerLimit
            ' With larger subgroups, column 1 takes the pooled SD. For individual values it keeps
            ' the value set in the individual-values branch, or 0.
            If _parameters.MaxCount > 1 Then
                _rightGrid(CapIndex, 1) = _weightMatrix(CapIndex, 1)
            End If
            For _pageCount = 1 To 3
                _leftGrid(CapIndex, _pageCount) = _rightGrid(CapIndex, _pageCount)
                _meanTable(CapIndex, _pageCount) = _weightMatrix(CapIndex, _pageCount)
                _centerValues(CapIndex, _pageCount) = _transformA(CapIndex, _pageCount)
                _matrixA(CapIndex, _pageCount) = _matrixB(CapIndex, _pageCount)
            Next
        Next

        ' With _subsetCount 1, column 0 becomes the value actually used. Sigma comes from the
        ' column chosen by _histogramIndex, using the _columnIndex2 left by the last segment pass.
        ' The centre is the computed grand mean unless a fixed mean is on.
        If _subsetCount = 1 Then
            For CapIndex = 1 To _subsetStart
                _rightGrid(CapIndex, 0) = _leftGrid(CapIndex, _columnIndex2)
                If _parameters.FixedMeanInt = 0 Then
                    _transformA(CapIndex, 0) = _centerValues(CapIndex, 1)
                Else
                    _transformA(CapIndex, 0) = _centerValues(CapIndex, 0)
                End If
            Next
        End If
        ' With _subsetCount 2 and several segments, _cursorLabel gains one piece for each change
        ' of segment number across the kept subgroups, holding the index of the last subgroup
        ' before the change. Counting starts at segment 1, so a first subgroup in another segment
        ' adds a piece with 0. Negative segment numbers count as changes too. Example: segments
        ' 1,1,2,2 add one piece with 2.
        If _subsetCount = 2 Then
            If _subsetStart > 1 Then
                segmentNo = 1
                For obsIndex = 1 To _parameters.obscount
                    If _subgroups(obsIndex).Segment <> segmentNo Then
                        lastRow = obsIndex - 1
                        _cursorLabel = _cursorLabel & StringTable.ReadString(50523) & lastRow.ToString() & GlobalSettings.PrinterName & StringTable.ReadString(20641)
                        segmentNo = _subgroups(obsIndex).Segment
                    End If
                Next
            Else
                _cursorLabel = ""
            End If
        End If
        ' The moving-average and EWMA extremes are seeded as empty low/high pairs, like the other
        ' trackers in this method.
        _parameters.MAmin = 1.7E+308
        _parameters.MAmax = -1.7E+308
        _parameters.xewmamin = 1.7E+308
        _parameters.xewmamax = -1.7E+308
        _parameters.REWMAmin = 1.7E+308
        _parameters.REWMAmax = -1.7E+308
        _rulerCount = 1
        ' ChartType is left at 0 when the limit and capability calculations run.
        _parameters.ChartType = 1
        _parameters.ChartType = 0
        ' Both calls come last, after every per-segment table and the chosen sigma and centre are
        ' in place, with limits computed before capability.
        CalculateControlLimits()
        ComputeCapabilityIndices()

    End Sub

End Class
End Namespace
