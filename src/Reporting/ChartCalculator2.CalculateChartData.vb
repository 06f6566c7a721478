' Turns the selected rows into one stored chart point per subgroup, then derives per-segment
' center and spread estimates, and finally hands off to the chart, run and limit routines. Input
' comes either from a subgroup table (InputType 0) or from individual rows whose variables form
' the subgroup; both branches fill the same per-point fields and the same per-segment running
' sums. The second half of the method turns those sums into averages and sigma estimates, stored
' in columns 1 to 3 of several matrices, and puts fixed values in column 0. Everything is shared
' through class fields and _chartParams. An empty span or a run with no usable data is reported by
' storing a message in _dataFilePath and returning before any limits are computed.
Namespace Reporting
Partial Friend NotInheritable Class ChartCalculator2

    Private Sub CalculateChartData()
        ' Both row sets are given the same RowStop before their spans are read, so First and Last
        ' below reflect the adjusted ranges.
        ControlChartRules.SetRowRange(_chartParams.RowStop, _chartParams.CalcRows)
        ControlChartRules.SetRowRange(_chartParams.RowStop, _chartParams.ChartRows)

        With _chartParams

            ' First and Last become the union of the calculation and display spans. For example,
            ' CalcRows 10..50 and ChartRows 1..40 give First 1 and Last 50.
            .First = .CalcRows.First
            .Last = .CalcRows.Last 'load the first and last values we are going to store
            If .ChartRows.Last > .Last Then .Last = .ChartRows.Last
            If .ChartRows.First < .First Then .First = .ChartRows.First

            ' A span whose last row is not past its first is rejected, so a single-row span such
            ' as 5..5 also stops here with message 116.
            If .Last <= .First Then
                _dataFilePath = _messages(116)
                Exit Sub
            End If

            ' For table input the subgroup size is computed and the table is built first, because
            ' NumVars, the per-row value count used everywhere below, is taken from that size.
            If .InputType = 0 Then
                CalcSubgroupSizes()
                BuildSubgroupTable()
                .NumVars = .SubgroupSize
            End If

            ' One slot per segment. Arrays are sized 0..segment count and the per-segment loops
            ' use 1..count. In the arrays with a second dimension, column 0 holds the fixed or
            ' selected value and columns 1 to 3 hold the computed estimates.
            _maxSampleSize = .CalcRows.NumSegments

            ReDim _binCenters(_maxSampleSize)
            ReDim _binEdges(_maxSampleSize)
            ReDim _binCounts(_maxSampleSize)
            ReDim _groupIndices(_maxSampleSize)
            ReDim _coefficients(_maxSampleSize)
            ReDim _covarianceMatrix(_maxSampleSize, 3)
            ReDim _correlationMatrix(_maxSampleSize, 3)
            ReDim _projectionMatrix(_maxSampleSize, 3)
            ReDim _rulerValues(_maxSampleSize)
            ReDim _centerMatrix(_maxSampleSize, 3)
            ReDim _transformMatrix(_maxSampleSize, 3)
            ReDim _residualMatrix(_maxSampleSize, 3)
            ReDim _centerLineValues(_maxSampleSize, 3)
            ReDim _gridResiduals(_maxSampleSize, 3)
            ReDim _smoothedValues(_maxSampleSize)
            ReDim _xValues(_maxSampleSize)
            ReDim _yValues(_maxSampleSize)

            ' _gridWeights and _weightMatrix are allocated only in report mode 1.
            If _reportMode = 1 Then
                ReDim _gridWeights(_maxSampleSize, 3)
                ReDim _weightMatrix(_maxSampleSize, 3)
            End If

            ReDim _weightsVector(_maxSampleSize)
            ReDim _zValues(_maxSampleSize)
            ReDim _designMatrix(_maxSampleSize, 3)
            ReDim _hatMatrix(_maxSampleSize, 3)
            ReDim _cellIndices(_maxSampleSize)
            ReDim _cellCounts(_maxSampleSize)
            ' Holds the current subgroup's values by variable position. It is overwritten for
            ' every stored point and reused by the deviation pass that follows.
            ReDim _standardErrors(.NumVars)

            ReDim .mincount(_maxSampleSize)
            ReDim .XCenter(_maxSampleSize)
            ReDim .XSigma(_maxSampleSize)
            ReDim .arbar(_maxSampleSize)
            ReDim .axbar(_maxSampleSize)
            ReDim .brbar(_maxSampleSize)
            ReDim .bxbar(_maxSampleSize)
            ReDim .rcenter(_maxSampleSize)
            ReDim .rsigma(_maxSampleSize)
            ReDim .Mean(_maxSampleSize)
            ReDim .Sigma(_maxSampleSize)
            ReDim .capcount(_maxSampleSize)
            ReDim .cl3Lower(_maxSampleSize)
            ReDim .cl3upper(_maxSampleSize)
            ReDim .cl4lower(_maxSampleSize)
            ReDim .cl4upper(_maxSampleSize)
            ReDim .PrcntUs(_maxSampleSize)
            ReDim .PrcntLs(_maxSampleSize)
            ReDim .bin(_maxSampleSize, 7)
            ReDim .bincount(_maxSampleSize, 7)
            ReDim .cpk1(_maxSampleSize)
            ReDim .cpk2(_maxSampleSize)
            ReDim .cpk(_maxSampleSize)
            ReDim .CP(_maxSampleSize)
            ReDim .ztarget(_maxSampleSize)
            ReDim .zlower(_maxSampleSize)
            ReDim .zupper(_maxSampleSize)
            ReDim .cpLower(_maxSampleSize)
            ReDim .cpUpper(_maxSampleSize)
            ReDim .cpkLower(_maxSampleSize)
            ReDim .cpkUpper(_maxSampleSize)
            ReDim .Freq(_maxSampleSize, 10)
            ReDim .xbarLow(_maxSampleSize)
            ReDim .xbarUp(_maxSampleSize)
            ReDim .sbarLow(_maxSampleSize)
            ReDim .sbarUp(_maxSampleSize)
            ReDim .rbarLow(_maxSampleSize)
            ReDim .rbarUp(_maxSampleSize)
            ReDim .Count(_maxSampleSize)
            ReDim _pointIndices(_maxSampleSize)
            ReDim _pivotIndices(_maxSampleSize)
            ReDim _levelIndices(_maxSampleSize)

            _factorCount = 1000
            _dataPointCount = 0
            ReDim _leverageValues(_factorCount)

            ' The min trackers are seeded at +1.7E+308 and the max trackers at -1.7E+308, so that
            ' any real value passed to AdjustLimit with the pair lies inside them.
            _minLowerLimit = 1.7E+308
            _maxUpperLimit = -1.7E+308
            _dispersionOffset = _minLowerLimit
            _dispersionValue = _maxUpperLimit
            _confidenceLevel = 1.7E+308
            _varianceRatio = -1.7E+308

            ' mincount starts at the largest possible count, NumVars, so later comparisons can
            ' only lower it toward the smallest subgroup seen in each segment.
            For _chartIndex = 1 To _maxSampleSize
                .mincount(_chartIndex) = .NumVars
            Next

            .MaxCount = 0
            ' This low/high pair spans every individual value in the run, not one subgroup; note
            ' the high member is seeded first.
            _averageRange = -1.7E+308
            _sumSquares = 1.7E+308

            StyleMapper.AppendLine(_panel.RichTextBox_Notes, _messages(34))

            If .InputType = 0 Then

                ' Table input: _chartPoints and both label arrays are sized by the number of
                ' groups, but they are filled densely by obscount, so groups that are skipped
                ' leave no gaps.
                ReDim _rawObjects(.SubgroupSize)
                .obscount = 0
                ReDim _chartPoints(_groupCount)
                ReDim _labels2(_groupCount)
                ReDim _columnLabels(_groupCount)

                For i As Integer = 1 To _groupCount
                    ' Recreated for every group so that missing flags from the previous group
                    ' cannot carry over.
                    ReDim _flagValues(.SubgroupSize)

                    ' Every 1000 groups the code checks for cancellation and writes a progress
                    ' line with the group number.
                    If i Mod 1000 = 0 Then
                        ChartHelpers.PollForCancel()
                        StyleMapper.AppendLine(_panel.RichTextBox_Notes, StringTable.ReadString(1018429) + CStr(i))
                    End If

                    ' After this call the loop reads _flagValues (per-position missing flags),
                    ' _rawObjects (the values) and _responseCount (the missing count) for group i.
                    ProcDataHelpers.MarkMissingCells(i, .SubgroupSize, _cellValues, _flagValues, _rawObjects, _responseCount)

                    ' When a label variable is in use and its item is missing, one is taken off
                    ' the missing count, so a missing label is not counted as a missing
                    ' measurement.
                    If _responseCount <> 0 Then
                        If .LabelVar > 0 Then
                            If _valueItems(_cellIndex).IsMissing Then _responseCount = _responseCount - 1
                        End If
                    End If

                    ' A group is stored only if at least one of its SubgroupSize values is
                    ' present. For a size of 5, a group with all 5 missing is skipped.
                    If _responseCount < .SubgroupSize Then
                        .obscount = .obscount + 1
                        _subgroupIndex = .obscount
                        _chartPoints(.obscount).Row = i
                        _chartPoints(.obscount).Segment = -1

                        ' Every segment is checked, and a later segment that starts at or before
                        ' the row overwrites an earlier result. With segments 1..10 and 11..20,
                        ' row 15 ends as 2, while row 25 ends as -2 (after the end of segment 2).
                        ' A row before all segments keeps -1. Only positive segments feed the
                        ' per-segment sums below.
                        For _headerRowCount = 1 To .CalcRows.NumSegments
                            If .CalcRows.rFirst(_headerRowCount) <= i Then
                                If i <= .CalcRows.RLast(_headerRowCount) Then
                                    _chartPoints(.obscount).Segment = _headerRowCount
                                Else
                                    _chartPoints(.obscount).Segment = -_headerRowCount
                                End If
                            End If
                        Next

                        _chartIndex = _chartPoints(.obscount).Segment
                        _chartPoints(.obscount).Missing = _responseCount

                        ' The label comes from the column just after the subgroup values. When it
                        ' is blank, or no label variable is set, the row number is used instead.
                        If .LabelVar > 0 Then
                            _limitSuffix = CStr(_cellValues(i, .SubgroupSize + 1))
                            If _limitSuffix > "" Then
                                _labels2(.obscount) = ProcDataHelpers.FormatValue(_limitSuffix, _labelVarFactors(1))
                            Else
                                _labels2(.obscount) = Format(i)
                            End If
                        Else
                            _labels2(.obscount) = Format(i)
                        End If

                        ' The point label is read from the second extra column and stays empty
                        ' when blank or unused.
                        If .PointLabelVar > 0 Then
                            _limitSuffix = CStr(_cellValues(i, .SubgroupSize + 2))
                            If _limitSuffix > "" Then
                                _columnLabels(.obscount) = ProcDataHelpers.FormatValue(_limitSuffix, _pointLabelVarFactors(1))
                            Else
                                _columnLabels(.obscount) = ""
                            End If
                        Else
                            _columnLabels(.obscount) = ""
                        End If

                        ' Per-point accumulators: _pageIndex counts the present values,
                        ' _signalNoise holds their sum and later their mean, and the min/max pair
                        ' is reset so that this point's range is measured on its own values only.
                        _pageIndex = 0
                        _signalNoise = 0
                        _predictionError = 1.7E+308
                        _predictedValue = -1.7E+308
                        ' RawData is first sized for every variable and later shrunk to the number
                        ' of values actually kept. Index 0 is not used.
                        ReDim Preserve _chartPoints(_subgroupIndex).RawData(.NumVars)

                        ' Missing positions are skipped, so RawData stays packed. Values 3,
                        ' missing, 7, 5 are stored as RawData(1..3) = 3, 7, 5.
                        For _headerRowCount = 1 To .NumVars
                            If Not _flagValues(_headerRowCount) Then
                                _varianceFloor = CDbl(_rawObjects(_headerRowCount))
                                _standardErrors(_headerRowCount) = _varianceFloor
                                SpecialFunctions.AdjustLimit(_varianceFloor, _sumSquares, _averageRange)
                                SpecialFunctions.AdjustLimit(_varianceFloor, _predictionError, _predictedValue)
                                _signalNoise = _signalNoise + _standardErrors(_headerRowCount)
                                _pageIndex = _pageIndex + 1
                                _chartPoints(_subgroupIndex).RawData(_pageIndex) = _varianceFloor
                            End If
                        Next

                        _chartPoints(_subgroupIndex).NumRawData = _pageIndex
                        ReDim Preserve _chartPoints(_subgroupIndex).RawData(_pageIndex)
                        ' The range is the high member minus the low member of this point's pair.
                        ' If the pair ends as 3 and 7, the range is 4.
                        _chartPoints(_subgroupIndex).Range = _predictedValue - _predictionError

                        ' Per-segment sums: the number of subgroups, the total number of values,
                        ' the sum of all values (_designMatrix column 1), and the sum of ranges
                        ' used later for the average range.
                        If _chartIndex > 0 Then
                            .Count(_chartIndex) = .Count(_chartIndex) + 1
                            _groupIndices(_chartIndex) = _groupIndices(_chartIndex) + _pageIndex
                            _designMatrix(_chartIndex, 1) = _designMatrix(_chartIndex, 1) + _signalNoise
                            _coefficients(_chartIndex) = _coefficients(_chartIndex) + _chartPoints(_subgroupIndex).Range
                        End If

                        _chartPoints(_subgroupIndex).Count = _pageIndex
                        ' The sum becomes the subgroup mean. For 3, 7 and 5 this is 15 / 3 = 5.
                        _signalNoise = _signalNoise / _pageIndex
                        _chartPoints(_subgroupIndex).xbar = _signalNoise

                        ' The -1.7E+308 sentinel marks these smoothed values and limits as not yet
                        ' computed. The moving-average and EWMA-of-mean options write the same
                        ' fields.
                        If .ShowMA = 1 Then

                            _chartPoints(_subgroupIndex).Ewmaxbar = -1.7E+308
                            _chartPoints(_subgroupIndex).ExLimits.Upper = -1.7E+308
                            _chartPoints(_subgroupIndex).ExLimits.Lower = -1.7E+308
                        End If

                        If .ShowEwmaXbar = 1 Then

                            _chartPoints(_subgroupIndex).Ewmaxbar = -1.7E+308
                            _chartPoints(_subgroupIndex).ExLimits.Upper = -1.7E+308
                            _chartPoints(_subgroupIndex).ExLimits.Lower = -1.7E+308
                        End If

                        If .ShowEwmaR = 1 Then

                            _chartPoints(_subgroupIndex).EwmaRbar = -1.7E+308
                            _chartPoints(_subgroupIndex).ErLimits.Upper = -1.7E+308
                            _chartPoints(_subgroupIndex).ErLimits.Lower = -1.7E+308
                        End If

                        ' These extremes span all stored points, including points outside any
                        ' segment.
                        SpecialFunctions.AdjustLimit(_chartPoints(_subgroupIndex).Range, _minLowerLimit, _maxUpperLimit)
                        SpecialFunctions.AdjustLimit(_chartPoints(_subgroupIndex).xbar, _dispersionOffset, _dispersionValue)

                        ' The per-segment minimum and maximum subgroup size and the overall
                        ' MaxCount are recorded. MaxCount decides below whether ranges or moving
                        ' ranges are used.
                        If _pageIndex > 0 And _chartIndex > 0 Then
                            If _pageIndex < .mincount(_chartIndex) Then .mincount(_chartIndex) = _pageIndex
                        End If

                        If _pageIndex > .MaxCount Then .MaxCount = _pageIndex
                        If _chartIndex > 0 AndAlso _pageIndex > _pointIndices(_chartIndex) Then _pointIndices(_chartIndex) = _pageIndex
                        If _chartIndex > 0 Then _cellCounts(_chartIndex) = _cellCounts(_chartIndex) + 1

                        ' Subgroups with two or more values add to the within-subgroup spread
                        ' sums. Single values are handled in the Else branch further down.
                        If _pageIndex > 1 Then
                            If _chartIndex > 0 Then _cellIndices(_chartIndex) = _cellIndices(_chartIndex) + 1
                            ' _rowCount turns to 1 after the first present value, so SsTotalCount
                            ' and _yValues grow once per value after the first, giving n - 1
                            ' degrees of freedom (2 for 3 values).
                            _rowCount = 0
                            _chartPoints(_subgroupIndex).SD = 0

                            For _headerRowCount = 1 To .NumVars

                                If Not _flagValues(_headerRowCount) Then
                                    ' Squared deviation from the subgroup mean. For 3, 7 and 5
                                    ' (mean 5) the squares are 4, 4 and 0, so the sum of squares
                                    ' is 8.
                                    _rulerOffset = _standardErrors(_headerRowCount) - _signalNoise
                                    _rulerOffset = _rulerOffset * _rulerOffset

                                    _chartPoints(_subgroupIndex).SSTotal += _rulerOffset
                                    If _chartIndex > 0 Then _xValues(_chartIndex) += _rulerOffset
                                    _chartPoints(_subgroupIndex).SD += _rulerOffset
                                    If _rowCount = 1 Then

                                        _chartPoints(_subgroupIndex).SsTotalCount += 1
                                        If _chartIndex > 0 Then _yValues(_chartIndex) += 1
                                    End If

                                    _rowCount = 1
                                End If
                            Next

                            ' A subgroup whose values are all equal keeps SD 0 and adds nothing to
                            ' the pooled sums or the SD total, but it is still counted in Count.
                            If _chartPoints(_subgroupIndex).SD > 0 Then
                                ' Sample standard deviation using n - 1. For the example, sqrt(8 /
                                ' 2) = 2.
                                _chartPoints(_subgroupIndex).SD = Math.Sqrt(_chartPoints(_subgroupIndex).SD / (_pageIndex - 1))
                                ' _zValues collects SD squared times (n - 1), which is the sum of
                                ' squares again, and _weightsVector collects n - 1. Their ratio
                                ' later gives a pooled variance.
                                If _chartIndex > 0 Then _zValues(_chartIndex) += _chartPoints(_subgroupIndex).SD * _chartPoints(_subgroupIndex).SD * (_pageIndex - 1)
                                If _chartIndex > 0 Then _weightsVector(_chartIndex) += _pageIndex - 1

                                SpecialFunctions.AdjustLimit(_chartPoints(_subgroupIndex).SD, _confidenceLevel, _varianceRatio)
                                ' Running sum of subgroup SDs per segment. It is divided by Count
                                ' later to get the average SD.
                                If _chartIndex > 0 Then _rulerValues(_chartIndex) += _chartPoints(_subgroupIndex).SD
                            End If

                        Else

                            ' Single-value subgroups collect a count, a sum and a sum of squares
                            ' per segment, from which an individuals standard deviation is
                            ' computed later.
                            If Not _flagValues(1) Then
                                If _chartIndex > 0 Then
                                    _binEdges(_chartIndex) += 1
                                    _binCenters(_chartIndex) += _standardErrors(1)
                                    _binCounts(_chartIndex) += _standardErrors(1) * _standardErrors(1)
                                End If
                            End If
                        End If
                    End If
                Next i
            Else
                'INPUTTYPE = 1  Split type of input
                ReDim _rawObjects(_levelCount)
                ' Split input walks every row from First to Last. Points are sized by Last and
                ' filled densely by obscount.
                .obscount = 0
                ReDim _chartPoints(.Last)
                ReDim _labels2(.Last)
                ReDim _columnLabels(.Last)

                ' Every 1000 rows the code checks for cancellation and writes a progress line with
                ' the row number.
                For _resultCount = .First To .Last
                    If _resultCount Mod 1000 = 0 Then
                        ChartHelpers.PollForCancel()
                        StyleMapper.AppendLine(_panel.RichTextBox_Notes, StringTable.ReadString(570508) + CStr(_resultCount))
                    End If

                    ' A row is used only if it passes both the filter and the inclusion test.
                    If FilterEvaluator.CanShowRow(_resultCount, True) Then
                        _isSorted = IsRowIncluded(_resultCount)

                        If _isSorted Then
                            ' Loads this row's values into _rawObjects by variable number and sets
                            ' the missing flags in _valueItems and the missing count.
                            ProcDataHelpers.LoadRowValuesOrBlank(_resultCount, _cellIndex, _valueItems, _rawObjects, _responseCount)

                            'check for missing values
                            If _responseCount <> 0 Then
                                ' Missing label and point-label items are taken off the missing
                                ' count, so only measurement variables decide whether the row is
                                ' kept.
                                If .LabelVar > 0 Then
                                    If _valueItems(_exportCount).IsMissing Then _responseCount = _responseCount - 1
                                End If

                                If .PointLabelVar > 0 Then
                                    If _valueItems(_exportIndex).IsMissing Then _responseCount = _responseCount - 1
                                End If
                            End If

                            ' The row is stored if at least one of its NumVars values is present.
                            If _responseCount < .NumVars Then
                                .obscount = .obscount + 1
                                _subgroupIndex = .obscount 'internal counter of the stored data points
                                _chartPoints(.obscount).Row = _resultCount
                                _chartPoints(.obscount).Segment = -1

                                'determine which segment the data point is in.
                                For _headerRowCount = 1 To .CalcRows.NumSegments
                                    If .CalcRows.rFirst(_headerRowCount) <= _resultCount Then
                                        If _resultCount <= .CalcRows.RLast(_headerRowCount) Then
                                            _chartPoints(.obscount).Segment = _headerRowCount
                                        Else
                                            _chartPoints(.obscount).Segment = -_headerRowCount
                                        End If
                                    End If
                                Next
                                _chartIndex = _chartPoints(.obscount).Segment
                                _chartPoints(.obscount).Missing = _responseCount

                                If .LabelVar > 0 Then
                                    ' Labels here are read from the loaded row by the label
                                    ' variable's number, not from a fixed column.
                                    _limitSuffix = CStr(_rawObjects(.LabelVar))
                                    If _limitSuffix > "" Then
                                        _labels2(.obscount) = ProcDataHelpers.FormatValue(_limitSuffix, _labelVarFactors(1))
                                    Else
                                        _labels2(.obscount) = Format(_resultCount)
                                    End If
                                Else
                                    _labels2(.obscount) = Format(_resultCount)
                                End If

                                If .PointLabelVar > 0 Then
                                    _limitSuffix = CStr(_rawObjects(.PointLabelVar))
                                    If _limitSuffix > "" Then
                                        _columnLabels(.obscount) = ProcDataHelpers.FormatValue(_limitSuffix, _pointLabelVarFactors(1))
                                    Else
                                        _columnLabels(.obscount) = ""
                                    End If
                                Else
                                    _columnLabels(.obscount) = ""
                                End If

                                _pageIndex = 0
                                _signalNoise = 0
                                _predictionError = 1.7E+308
                                _predictedValue = -1.7E+308
                                ReDim Preserve _chartPoints(_subgroupIndex).RawData(.NumVars)
                                ' Each position is mapped to its variable through VarNo before its
                                ' value is read.
                                For _headerRowCount = 1 To .NumVars
                                    If Not _valueItems(_headerRowCount).IsMissing Then
                                        _varianceFloor = CDbl(_rawObjects(_valueItems(_headerRowCount).VarNo))
                                        _standardErrors(_headerRowCount) = _varianceFloor
                                        SpecialFunctions.AdjustLimit(_varianceFloor, _sumSquares, _averageRange)
                                        SpecialFunctions.AdjustLimit(_varianceFloor, _predictionError, _predictedValue)
                                        _signalNoise = _signalNoise + _standardErrors(_headerRowCount)
                                        _pageIndex = _pageIndex + 1
                                        _chartPoints(_subgroupIndex).RawData(_pageIndex) = _varianceFloor 'save raw data for median and RS chart
                                    End If
                                Next

                                _chartPoints(_subgroupIndex).NumRawData = _pageIndex
                                ReDim Preserve _chartPoints(_subgroupIndex).RawData(_pageIndex)
                                _chartPoints(_subgroupIndex).Range = _predictedValue - _predictionError

                                If _chartIndex > 0 Then
                                    .Count(_chartIndex) = .Count(_chartIndex) + 1
                                    _groupIndices(_chartIndex) = _groupIndices(_chartIndex) + _pageIndex
                                    _designMatrix(_chartIndex, 1) = _designMatrix(_chartIndex, 1) + _signalNoise
                                    _coefficients(_chartIndex) = _coefficients(_chartIndex) + _chartPoints(_subgroupIndex).Range 'sum of the ranges (used for Rbar)
                                End If

                                _chartPoints(_subgroupIndex).Count = _pageIndex
                                _signalNoise = _signalNoise / _pageIndex
                                _chartPoints(_subgroupIndex).xbar = _signalNoise

                                If .ShowMA = 1 Then

                                    _chartPoints(_subgroupIndex).Ewmaxbar = -1.7E+308
                                    _chartPoints(_subgroupIndex).ExLimits.Upper = -1.7E+308
                                    _chartPoints(_subgroupIndex).ExLimits.Lower = -1.7E+308
                                End If

                                If .ShowEwmaXbar = 1 Then

                                    _chartPoints(_subgroupIndex).Ewmaxbar = -1.7E+308
                                    _chartPoints(_subgroupIndex).ExLimits.Upper = -1.7E+308
                                    _chartPoints(_subgroupIndex).ExLimits.Lower = -1.7E+308
                                End If

                                If .ShowEwmaR = 1 Then

                                    _chartPoints(_subgroupIndex).EwmaRbar = -1.7E+308
                                    _chartPoints(_subgroupIndex).ErLimits.Upper = -1.7E+308
                                    _chartPoints(_subgroupIndex).ErLimits.Lower = -1.7E+308
                                End If

                                'Track the min and max of the range of the segment
                                SpecialFunctions.AdjustLimit(_chartPoints(_subgroupIndex).Range, _minLowerLimit, _maxUpperLimit)
                                SpecialFunctions.AdjustLimit(_chartPoints(_subgroupIndex).xbar, _dispersionOffset, _dispersionValue)

                                If _pageIndex > 0 And _chartIndex > 0 Then If _pageIndex < .mincount(_chartIndex) Then .mincount(_chartIndex) = _pageIndex
                                If _pageIndex > .MaxCount Then .MaxCount = _pageIndex
                                If _chartIndex > 0 AndAlso _pageIndex > _pointIndices(_chartIndex) Then _pointIndices(_chartIndex) = _pageIndex 'max within segment.
                                If _chartIndex > 0 Then _cellCounts(_chartIndex) = _cellCounts(_chartIndex) + 1

                                If _pageIndex > 1 Then
                                    If _chartIndex > 0 Then _cellIndices(_chartIndex) = _cellIndices(_chartIndex) + 1
                                    _rowCount = 0
                                    _chartPoints(_subgroupIndex).SD = 0

                                    For _headerRowCount = 1 To .NumVars

                                        If Not _valueItems(_headerRowCount).IsMissing Then
                                            _rulerOffset = _standardErrors(_headerRowCount) - _signalNoise
                                            _rulerOffset = _rulerOffset * _rulerOffset

                                            _chartPoints(_subgroupIndex).SSTotal += _rulerOffset
                                            If _chartIndex > 0 Then _xValues(_chartIndex) += _rulerOffset
                                            _chartPoints(_subgroupIndex).SD += _rulerOffset
                                            If _rowCount = 1 Then

                                                _chartPoints(_subgroupIndex).SsTotalCount += 1
                                                If _chartIndex > 0 Then _yValues(_chartIndex) += 1
                                            End If

                                            _rowCount = 1
                                        End If
                                    Next

                                    If _chartPoints(_subgroupIndex).SD > 0 Then
                                        _chartPoints(_subgroupIndex).SD = Math.Sqrt(_chartPoints(_subgroupIndex).SD / (_pageIndex - 1))
                                        If _chartIndex > 0 Then _zValues(_chartIndex) += _chartPoints(_subgroupIndex).SD * _chartPoints(_subgroupIndex).SD * (_pageIndex - 1)
                                        If _chartIndex > 0 Then _weightsVector(_chartIndex) += _pageIndex - 1

                                        SpecialFunctions.AdjustLimit(_chartPoints(_subgroupIndex).SD, _confidenceLevel, _varianceRatio)
                                        If _chartIndex > 0 Then _rulerValues(_chartIndex) += _chartPoints(_subgroupIndex).SD
                                    End If

                                Else
                                    'place all individual x values in first subgroup
                                    If Not _valueItems(1).IsMissing Then
                                        If _chartIndex > 0 Then
                                            _binEdges(_chartIndex) += 1
                                            _binCenters(_chartIndex) += _standardErrors(1)
                                            _binCounts(_chartIndex) += _standardErrors(1) * _standardErrors(1)
                                        End If
                                    End If
                                End If
                            End If
                        End If
                    End If
                Next
            End If

            ' When set, the first and last stored row of each segment are recorded. Abs(Segment)
            ' makes points that fall after a segment's end count toward that segment.
            If _sectionStartIndex <> 0 Then
                ReDim _firstItems(_maxSampleSize)
                For _chartIndex = 1 To _maxSampleSize
                    ' The first rows are seeded at Last so that any real row is lower. The last
                    ' rows start at zero from ReDim.
                    _firstItems(_chartIndex) = .Last
                Next

                ReDim _lastItems(_maxSampleSize)
                ' For example, stored rows 12, 15 and 22 with segments 2, 2 and -2 give segment 2
                ' a first row of 12 and a last row of 22.
                For _subgroupIndex = 1 To .obscount
                    _chartIndex = Math.Abs(_chartPoints(_subgroupIndex).Segment)
                    If _chartIndex > 0 Then
                        _resultCount = _chartPoints(_subgroupIndex).Row
                        If _resultCount > _lastItems(_chartIndex) Then _lastItems(_chartIndex) = _resultCount
                        If _resultCount < _firstItems(_chartIndex) Then _firstItems(_chartIndex) = _resultCount
                    End If
                Next
            End If

            ChartHelpers.PollForCancel()

            'check for no data
            If .MaxCount <= 0 Or .obscount < 1 Then
                _dataFilePath = _messages(117)
                Exit Sub
            End If

            ' Trims the point array to the number of points actually stored.
            ReDim Preserve _chartPoints(.obscount)

            ' Per-segment loop. The constants are looked up for the largest subgroup size, with 2
            ' used when every subgroup has one value, as a moving range spans two points.
            For _chartIndex = 1 To _maxSampleSize
                If .MaxCount > 1 Then
                    _combinedSpread = DistributionFunctions.CriticalValueLookup(.MaxCount, _sampleValues)
                    _d3Factor2 = DistributionFunctions.ApproximateCriticalValue(.MaxCount, _meanTable)
                    _adjustedSigma = DistributionFunctions.GammaRatioScale(.MaxCount)
                    .f1mc = DistributionFunctions.SqrtOneMinusSquare(.MaxCount, _adjustedSigma)
                Else
                    _combinedSpread = DistributionFunctions.CriticalValueLookup(2, _sampleValues)
                    _d3Factor2 = DistributionFunctions.ApproximateCriticalValue(2, _meanTable)
                    _adjustedSigma = DistributionFunctions.GammaRatioScale(2)
                    .f1mc = DistributionFunctions.SqrtOneMinusSquare(2, _adjustedSigma)
                End If

                ' With more than one degree of freedom, the pooled variance SS / df goes to
                ' _smoothedValues. In report mode 1 the pooled SD sqrt(_zValues / _weightsVector)
                ' goes into _gridWeights column 1.
                If _yValues(_chartIndex) > 1 Then     'use unbiased estimate
                    _smoothedValues(_chartIndex) = _xValues(_chartIndex) / _yValues(_chartIndex)
                    If _reportMode = 1 AndAlso _weightsVector(_chartIndex) > 0 Then _gridWeights(_chartIndex, 1) = Math.Sqrt(_zValues(_chartIndex) / _weightsVector(_chartIndex))
                Else                            'not enough rows to calc variance
                    _smoothedValues(_chartIndex) = 0
                    _gridWeights(_chartIndex, 1) = 0
                End If

                ' With one value per subgroup the range chart is switched off and each point's
                ' range is replaced by the moving range to the previous point.
                If .MaxCount = 1 Then
                    .RangeChart = 0 'if only 1 per subgroup then no range chart so reset to 0
                    StyleMapper.AppendLine(_panel.RichTextBox_Notes, _messages(133))

                    'Calc_Average range for moving range
                    _flagCount = 0
                    _targetValue = 0
                    _gridOffset = -1.7E+308

                    ' This pass covers all stored points in order, regardless of segment, so it
                    ' gives the same average in every iteration of the segment loop.
                    For _subgroupIndex = 1 To .obscount
                        If _subgroupIndex Mod 1000 = 0 Then
                            ChartHelpers.PollForCancel()
                            StyleMapper.AppendLine(_panel.RichTextBox_Notes, StringTable.ReadString(570508) + CStr(_subgroupIndex))
                        End If

                        _thresholdStep = _chartPoints(_subgroupIndex).xbar

                        ' Sentinel means are skipped. For means 10, 13 and 11 the ranges are
                        ' sentinel, 3 and 2, and the average moving range is 5 / 2 = 2.5.
                        If Not (_gridOffset = -1.7E+308) And Not (_thresholdStep = -1.7E+308) Then
                            _flagCount = _flagCount + 1
                            _chartPoints(_subgroupIndex).Range = Math.Abs(_gridOffset - _thresholdStep)
                            SpecialFunctions.AdjustLimit(_chartPoints(_subgroupIndex).Range, _minLowerLimit, _maxUpperLimit)
                            _targetValue = _targetValue + _chartPoints(_subgroupIndex).Range
                        Else
                            _chartPoints(_subgroupIndex).Range = -1.7E+308
                        End If

                        If Not (_thresholdStep = -1.7E+308) Then
                            _gridOffset = _thresholdStep
                        End If
                    Next

                    ChartHelpers.PollForCancel()

                    ' If no pair of points was found, the average moving range is 0.
                    If _flagCount > 0 Then
                        _tolerance = _targetValue / _flagCount
                    Else
                        _tolerance = 0
                    End If
                End If

                ' Grand mean of the segment: the sum of all values over the number of values. It
                ' is copied into all three estimate columns.
                If _groupIndices(_chartIndex) > 0 Then
                    _weightMatrix(_chartIndex, 1) = _designMatrix(_chartIndex, 1) / _groupIndices(_chartIndex)
                    _weightMatrix(_chartIndex, 2) = _weightMatrix(_chartIndex, 1)
                    _weightMatrix(_chartIndex, 3) = _weightMatrix(_chartIndex, 1)
                End If

                'Capability section
                If .Count(_chartIndex) > 0 Then
                    If .MaxCount > 1 Then
                        _correlationMatrix(_chartIndex, 2) = _coefficients(_chartIndex) / .Count(_chartIndex)
                        _correlationMatrix(_chartIndex, 3) = _correlationMatrix(_chartIndex, 2)
                        _correlationMatrix(_chartIndex, 1) = _correlationMatrix(_chartIndex, 2)

                        _transformMatrix(_chartIndex, 3) = _rulerValues(_chartIndex) / .Count(_chartIndex)
                        _transformMatrix(_chartIndex, 2) = _transformMatrix(_chartIndex, 3)
                        _transformMatrix(_chartIndex, 1) = _gridWeights(_chartIndex, 1)
                    Else
                        ' With single values, the average moving range fills every range column
                        ' and the SD columns are zero.
                        _correlationMatrix(_chartIndex, 2) = _tolerance
                        _correlationMatrix(_chartIndex, 3) = _tolerance
                        _correlationMatrix(_chartIndex, 1) = _tolerance
                        _transformMatrix(_chartIndex, 3) = 0
                        _transformMatrix(_chartIndex, 2) = 0
                        ' The individuals SD comes from sums: for 2, 4 and 6, the mean is 4 and
                        ' the sum of squares is 56, so (56 - 16 * 3) / 2 = 4 and the SD is 2. A
                        ' small negative result from rounding is clamped to 0 before the square
                        ' root.
                        If _binEdges(_chartIndex) > 1 Then
                            _binCenters(_chartIndex) = _binCenters(_chartIndex) / _binEdges(_chartIndex)
                            _transformMatrix(_chartIndex, 1) = (_binCounts(_chartIndex) - _binCenters(_chartIndex) * _binCenters(_chartIndex) * _binEdges(_chartIndex)) / (_binEdges(_chartIndex) - 1)
                            If _transformMatrix(_chartIndex, 1) < 0 Then _transformMatrix(_chartIndex, 1) = 0
                            _transformMatrix(_chartIndex, 1) = Math.Sqrt(_transformMatrix(_chartIndex, 1))
                            ' This SD is then divided by GammaRatioScale for the number of single
                            ' values, and the result is kept in _gridWeights column 1.
                            _minY = DistributionFunctions.GammaRatioScale(_binEdges(_chartIndex))
                            _gridWeights(_chartIndex, 1) = _transformMatrix(_chartIndex, 1) / _minY
                        End If
                    End If
                End If

                ' _columnIndex chooses which sigma column becomes the working sigma later: column
                ' 2 or 3 for rule set 0, depending on whether a range chart is shown; 1 for rule
                ' set 1; 0 (the fixed column) for rule sets 2 and 3.
                Select Case _ruleSet
                    Case 0
                        If .RangeChart = 0 Then  'Xbar chart
                            _columnIndex = 2
                        Else
                            _columnIndex = 3
                        End If
                    Case 1
                        _columnIndex = 1            'variability is average moving range
                    Case 2, 3
                        _columnIndex = 0
                End Select

                ' The two factors for MaxCount are kept under the names used by the column 0 and
                ' sigma calculations below.
                _lowerSigmaBase = _adjustedSigma
                .d3mc = _d3Factor2

                _centerLine = _combinedSpread

                ' In report mode 1, column 0 holds a fixed sigma: 0 when no column is selected,
                ' FixedSigma for a single stage, or the stage's own entry. Segments beyond the
                ' last stage reuse the last stage's value.
                If _reportMode = 1 Then
                    If _dataColumnIndex = 0 Then
                        _gridWeights(_chartIndex, 0) = 0
                    Else
                        If .StageType = 0 Then
                            _gridWeights(_chartIndex, 0) = .FixedSigma
                        Else
                            If _chartIndex <= _replicateCount Then
                                _gridWeights(_chartIndex, 0) = _subgroupRanges(_chartIndex)
                            Else
                                _gridWeights(_chartIndex, 0) = _subgroupRanges(_replicateCount)
                            End If
                        End If
                    End If
                End If

                ' The fixed sigma is scaled into range and SD terms. The SD scaling is skipped
                ' when _runCount is 1.
                _correlationMatrix(_chartIndex, 0) = _gridWeights(_chartIndex, 0) * _centerLine

                If _runCount = 1 Then
                    _transformMatrix(_chartIndex, 0) = _gridWeights(_chartIndex, 0)
                Else
                    _transformMatrix(_chartIndex, 0) = _gridWeights(_chartIndex, 0) * _lowerSigmaBase
                End If

                ' The fixed mean follows the same pattern: 0 when unused, fixedxbar for a single
                ' stage, or the per-stage mean, with the last stage reused for later segments.
                If _reportMode = 1 Then
                    If .FixedMeanInt = 0 Then
                        _weightMatrix(_chartIndex, 0) = 0
                    Else
                        If .StageType = 0 Then
                            _weightMatrix(_chartIndex, 0) = .fixedxbar
                        Else
                            If _chartIndex <= _trialCount Then
                                _weightMatrix(_chartIndex, 0) = _subgroupMeans(_chartIndex)
                            Else
                                _weightMatrix(_chartIndex, 0) = _subgroupMeans(_trialCount)
                            End If
                        End If
                    End If
                End If

                ChartHelpers.PollForCancel()

                ' Column 0 of each working array is copied into the result arrays before columns 1
                ' to 3 are filled.
                _centerLineValues(_chartIndex, 0) = _gridWeights(_chartIndex, 0)
                _covarianceMatrix(_chartIndex, 0) = _correlationMatrix(_chartIndex, 0)
                _centerMatrix(_chartIndex, 0) = _transformMatrix(_chartIndex, 0)
                _designMatrix(_chartIndex, 0) = _weightMatrix(_chartIndex, 0)

                ' Sigma estimates: column 2 is the average range divided by _centerLine, and
                ' column 3 is the average SD divided by _lowerSigmaBase.
                _gridWeights(_chartIndex, 2) = _correlationMatrix(_chartIndex, 2) / _centerLine
                _gridWeights(_chartIndex, 3) = _transformMatrix(_chartIndex, 3) / _lowerSigmaBase
                ' For real subgroups, column 1 is replaced by the pooled SD. With single values,
                ' it keeps the individuals estimate set above.
                If .MaxCount > 1 Then
                    _gridWeights(_chartIndex, 1) = _transformMatrix(_chartIndex, 1)
                End If

                ' Columns 1 to 3 of the sigma, SD, mean and range arrays are copied into the
                ' matching result arrays.
                For _headerRowCount = 1 To 3
                    _centerLineValues(_chartIndex, _headerRowCount) = _gridWeights(_chartIndex, _headerRowCount)
                    _centerMatrix(_chartIndex, _headerRowCount) = _transformMatrix(_chartIndex, _headerRowCount)
                    _designMatrix(_chartIndex, _headerRowCount) = _weightMatrix(_chartIndex, _headerRowCount)
                    _covarianceMatrix(_chartIndex, _headerRowCount) = _correlationMatrix(_chartIndex, _headerRowCount)
                Next
                'Capability section end
            Next

            'Do Fixed Mean and Sigma here
            If _reportMode = 1 Then
                ' Column 0 becomes the working sigma, chosen by the _columnIndex set in the last
                ' pass of the loop above, and the working mean, which is the grand mean unless a
                ' fixed mean is set.
                For _chartIndex = 1 To _maxSampleSize
                    _gridWeights(_chartIndex, 0) = _centerLineValues(_chartIndex, _columnIndex)
                    If .FixedMeanInt = 0 Then
                        _weightMatrix(_chartIndex, 0) = _designMatrix(_chartIndex, 1)
                    Else
                        _weightMatrix(_chartIndex, 0) = _designMatrix(_chartIndex, 0)
                    End If
                Next
            End If

            ' In report mode 2, each change of segment along the points appends the index of the
            ' last point before the change. Segments 1, 1, 2, 2 append 2. A single segment clears
            ' the name instead.
            If _reportMode = 2 Then
                Dim segmentNo, pointNo, segno As Integer
                If _maxSampleSize > 1 Then
                    segmentNo = 1
                    For pointNo = 1 To .obscount
                        If _chartPoints(pointNo).Segment <> segmentNo Then
                            segno = pointNo - 1
                            _exportFileName = _exportFileName & StringTable.ReadString(50523) & segno.ToString() & GlobalSettings.PrinterName & StringTable.ReadString(20641)
                            segmentNo = _chartPoints(pointNo).Segment
                        End If
                    Next
                Else
                    _exportFileName = ""
                End If
            End If

            ' The moving-average and EWMA extremes are reset to sentinels so that the chart
            ' routines can narrow them.
            .MAmin = 1.7E+308
            .MAmax = -1.7E+308
            .xewmamin = 1.7E+308
            .xewmamax = -1.7E+308
            .REWMAmin = 1.7E+308
            .REWMAmax = -1.7E+308

            ' ChartType is set before each call pair, because ComputeRuns is called twice and the
            ' shared .ChartType is the only input that differs between the calls. ComputeLimits
            ' runs last, after both passes.
            _rulerCount = 1
            .ChartType = 1
            ComputeXbarPoints()
            ComputeRuns()

            .ChartType = 0
            ComputeControlLimits()
            ComputeRuns()

            ComputeLimits()
        End With

    End Sub

End Class
End Namespace
