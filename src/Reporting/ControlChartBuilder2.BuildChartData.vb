' Builds per-point and per-segment statistics for a control chart, reading either a subgrouped
' cell grid (InputType 0) or filtered table rows, and then calls the limit and run routines that
' read them. It first sets the calculation and chart row ranges and merges them into First and
' Last. It then sizes every per-segment array by the number of calculation segments and scans the
' rows. Each kept row becomes an entry of _points holding its packed raw values, mean, range and,
' when it has more than one value, standard deviation, while segment-indexed accumulators gather
' sums, counts and squared deviations. A per-segment pass turns those sums into average ranges,
' grand means and sigma estimates, picks fixed or computed center values, and copies them into the
' tables that ComputeLimits, CountRunExceptions, ComputeChartLimits and ComputeXbarLimits run on
' afterwards.
Option Strict Off
Option Explicit On

Namespace Reporting
    Partial Friend NotInheritable Class ControlChartBuilder2

        ''' <summary>
        ''' Failure is reported only by setting ErrorMessage from a caption and exiting, for an
        ''' empty row span or when no data was found, so a caller has to test ErrorMessage rather
        ''' than rely on a return value.
        ''' </summary>
        Private Sub BuildChartData()
            ' Both range objects go through SetRowRange with the same RowStop before their First
            ' and Last are read, so the merged span below is built from two ranges that share that
            ' stop.
            Call ControlChartRules.SetRowRange(_parameters.RowStop, _parameters.CalcRows)
            Call ControlChartRules.SetRowRange(_parameters.RowStop, _parameters.ChartRows)

            ' First and Last become the union of the two ranges, taking the lower start and the
            ' higher end: CalcRows 10..50 with ChartRows 1..40 gives First 1 and Last 50.
            _parameters.First = _parameters.CalcRows.First
            _parameters.Last = _parameters.CalcRows.Last
            If _parameters.ChartRows.Last > _parameters.Last Then
                _parameters.Last = _parameters.ChartRows.Last
            End If
            If _parameters.ChartRows.First < _parameters.First Then
                _parameters.First = _parameters.ChartRows.First
            End If
            ' Equal bounds are rejected too, so a span needs at least two rows; caption 116
            ' becomes the error text.
            If _parameters.Last <= _parameters.First Then
                ErrorMessage = _captions(116)
                Exit Sub
            End If

            ' For grid input, subgroup sizes and the chart table are built first, and NumVars is
            ' set to the subgroup size, so every later loop over NumVars walks one subgroup's
            ' columns.
            If _parameters.InputType = 0 Then
                Call CalculateSubgroupSizes()
                Call BuildChartTable()

                _parameters.NumVars = _parameters.SubgroupSize
            End If
            ' _obsCount is the count of calculation segments, not of observations; each array
            ' below indexed by _bandCount holds one slot per segment, with slot 0 unused in the
            ' 1-D accumulators.
            _obsCount = _parameters.CalcRows.NumSegments
            ReDim _moments(_obsCount)
            ReDim _weights(_obsCount)
            ReDim _forces(_obsCount)
            ReDim _orderIndexes(_obsCount)
            ReDim _sectionProperties(_obsCount)
            ' The two-column-dimension tables run 0..3: column 0 is filled with a fixed or
            ' selected value in the segment pass, and columns 1 to 3 hold the computed
            ' alternatives.
            ReDim _constantTable(_obsCount, 3)
            ReDim _massMatrix(_obsCount, 3)
            ReDim _dampingMatrix(_obsCount, 3)
            ReDim _pressures(_obsCount)
            ReDim _f1Table(_obsCount, 3)
            ReDim _heatFluxGrid(_obsCount, 3)
            ReDim _velocityGrid(_obsCount, 3)
            ReDim _sigmaValues(_obsCount, 3)
            ReDim _strainGrid(_obsCount, 3)
            ReDim _sampleValues(_obsCount)
            ReDim _xCoordinates(_obsCount)
            ReDim _yCoordinates(_obsCount)
            If _chartMode = 1 Then
                ReDim _stressGrid(_obsCount, 3)
                ReDim _forceGrid(_obsCount, 3)
            End If
            ReDim _nodeValues(_obsCount)
            ReDim _zCoordinates(_obsCount)
            ReDim _meanTable(_obsCount, 3)
            ReDim _shearGrid(_obsCount, 3)
            ReDim _sectionOrder(_obsCount)
            ReDim _elementOrder(_obsCount)
            ' _referenceSeries holds the current row's values by column position and is reused for
            ' every row; its size follows NumVars, which for grid input was just set to the
            ' subgroup size.
            ReDim _referenceSeries(_parameters.NumVars)
            ReDim _parameters.mincount(_obsCount)
            ReDim _parameters.XCenter(_obsCount)
            ReDim _parameters.XSigma(_obsCount)
            ReDim _parameters.arbar(_obsCount)
            ReDim _parameters.axbar(_obsCount)
            ReDim _parameters.brbar(_obsCount)
            ReDim _parameters.ScaledXBarHigh(_obsCount)
            ReDim _parameters.rcenter(_obsCount)
            ReDim _parameters.rsigma(_obsCount)
            ReDim _parameters.Mean(_obsCount)
            ReDim _parameters.Sigma(_obsCount)
            ReDim _parameters.capcount(_obsCount)
            ReDim _parameters.cl3Lower(_obsCount)
            ReDim _parameters.cl3upper(_obsCount)
            ReDim _parameters.cl4lower(_obsCount)
            ReDim _parameters.cl4upper(_obsCount)
            ReDim _parameters.PrcntUs(_obsCount)
            ReDim _parameters.PrcntLs(_obsCount)
            ' LimitBins and bincount get eight columns (0..7) per segment and Freq gets eleven
            ' (0..10).
            ReDim _parameters.LimitBins(_obsCount, 7)
            ReDim _parameters.bincount(_obsCount, 7)
            ReDim _parameters.CpkFirst(_obsCount)
            ReDim _parameters.CpkSecond(_obsCount)
            ReDim _parameters.cpk(_obsCount)
            ReDim _parameters.CapabilityCp(_obsCount)
            ReDim _parameters.ztarget(_obsCount)
            ReDim _parameters.zlower(_obsCount)
            ReDim _parameters.zupper(_obsCount)
            ReDim _parameters.cpLower(_obsCount)
            ReDim _parameters.cpUpper(_obsCount)
            ReDim _parameters.cpkLower(_obsCount)
            ReDim _parameters.cpkUpper(_obsCount)
            ReDim _parameters.Freq(_obsCount, 10)
            ReDim _parameters.xbarLow(_obsCount)
            ReDim _parameters.xbarUp(_obsCount)
            ReDim _parameters.sbarLow(_obsCount)
            ReDim _parameters.sbarUp(_obsCount)
            ReDim _parameters.rbarLow(_obsCount)
            ReDim _parameters.rbarUp(_obsCount)
            ReDim _parameters.Count(_obsCount)
            ReDim _nodeIndexes(_obsCount)
            ReDim _loadCaseIds(_obsCount)
            ReDim _combinationIds(_obsCount)

            ' _timeValues gets a fixed upper bound of 1000, taken from _beamCount.
            _beamCount = 1000
            _titleIndex = 0
            ReDim _timeValues(_beamCount)
            ' Min/max pairs start at the largest and most negative doubles so the first
            ' TrackMinMax call replaces both: _density and _maxRangeLimit follow point ranges,
            ' _massValue and _volumeValue follow point means, and _flowRate and _pressureDrop
            ' follow point standard deviations.
            _density = 1.7E+308
            _maxRangeLimit = -1.7E+308
            _massValue = _density
            _volumeValue = _maxRangeLimit
            _flowRate = 1.7E+308
            _pressureDrop = -1.7E+308

            ' currentSegment, obsIndex and lastObs serve only the segment note pass near the end;
            ' row is the grid loop counter.
            Dim currentSegment, obsIndex, lastObs, row As Integer

            '  set maxcount to zero and min count to max
            For _bandCount = 1 To _obsCount
                ' mincount starts at NumVars so any smaller sample size lowers it; a segment that
                ' receives no row keeps NumVars.
                _parameters.mincount(_bandCount) = _parameters.NumVars
            Next _bandCount
            _parameters.MaxCount = 0
            ' _temperatureLimit and _pressureLimit follow the smallest and largest individual
            ' value over all kept rows.
            _pressureLimit = -1.7E+308
            _temperatureLimit = 1.7E+308

            ' Appends the caption at index 34 to the notes panel before the scan starts.
            StyleMapper.AppendLine(Panel.RichTextBox_Notes, _captions(34))
            If _parameters.InputType = 0 Then
                ' Grid branch: each grid row is one subgroup, so _points and the name arrays are
                ' sized to _dataRowLimit, the most points possible, and are trimmed to obscount
                ' once the scan has finished.
                ReDim _tagValues(_parameters.SubgroupSize)
                _parameters.obscount = 0
                ReDim _points(_dataRowLimit)
                ReDim _lineNames(_dataRowLimit)
                ReDim _columnNames(_dataRowLimit)
                For row = 1 To _dataRowLimit
                    ' _flags is reallocated for every row so missing-cell markers from the
                    ' previous row do not carry over.
                    ReDim _flags(_parameters.SubgroupSize)
                    ' Every 1000 rows the loop polls for cancellation and appends the row number
                    ' to a progress line.
                    If (row Mod 1000) = 0 Then
                        Call ChartHelpers.PollForCancel()
                        StyleMapper.AppendLine(Panel.RichTextBox_Notes, StringTable.ReadString(1018429) & row)
                    End If
                    ' MarkMissingCells fills _tagValues and _flags for this row and leaves in
                    ' _columnCount the count that the test below treats as missing cells.
                    ProcDataHelpers.MarkMissingCells(row, _parameters.SubgroupSize, _cellGrid, _flags, _tagValues, _columnCount)
                    ' When a label variable is in use and its value is missing, the count is
                    ' lowered by one, so a blank label does not weigh against the row's data
                    ' cells.
                    If _columnCount <> 0 Then
                        If _parameters.LabelVar > 0 Then
                            If _valueTypes(_labelIndex).IsMissing Then
                                _columnCount = _columnCount - 1
                            End If
                        End If
                    End If
                    ' A row is kept while at least one cell is present: with a subgroup size of 5,
                    ' a count of 4 keeps the row with one value, and a count of 5 drops it.
                    If _columnCount < _parameters.SubgroupSize Then
                        _parameters.obscount = _parameters.obscount + 1
                        _dataFlag = _parameters.obscount
                        _points(_parameters.obscount).Row = row
                        _points(_parameters.obscount).Segment = -1
                        ' Every segment is checked in order, and the last one whose rFirst is at
                        ' or below the row decides: positive when the row is within that segment's
                        ' RLast, negative when it lies past it, and -1 if no segment starts at or
                        ' before the row. With segments 1..10 and 21..30, row 25 gives 2, row 15
                        ' gives -1 and row 35 gives -2.
                        For _pageNumber = 1 To _parameters.CalcRows.NumSegments
                            If _parameters.CalcRows.rFirst(_pageNumber) <= row Then
                                If row <= _parameters.CalcRows.RLast(_pageNumber) Then
                                    _points(_parameters.obscount).Segment = _pageNumber
                                Else
                                    _points(_parameters.obscount).Segment = -_pageNumber
                                End If
                            End If
                        Next _pageNumber
                        ' _bandCount now holds the point's segment; only positive values feed the
                        ' per-segment accumulators below.
                        _bandCount = _points(_parameters.obscount).Segment
                        _points(_parameters.obscount).Missing = _columnCount
                        If _parameters.LabelVar > 0 Then
                            ' The label comes from grid column SubgroupSize+1 and the point label
                            ' from SubgroupSize+2; an empty label falls back to the row number as
                            ' text, and an empty point label becomes an empty string.
                            _dispersionLabel = CStr(_cellGrid(row, _parameters.SubgroupSize + 1))
                            If _dispersionLabel > "" Then
                                _lineNames(_parameters.obscount) = ProcDataHelpers.FormatValue(_dispersionLabel, _labelVarFactors(1))
                            Else
                                _lineNames(_parameters.obscount) = Format(row, "")
                            End If
                        Else
                            _lineNames(_parameters.obscount) = Format(row, "")
                        End If
                        If _parameters.PointLabelVar > 0 Then
                            _dispersionLabel = CStr(_cellGrid(row, _parameters.SubgroupSize + 2))
                            If _dispersionLabel > "" Then
                                _columnNames(_parameters.obscount) = ProcDataHelpers.FormatValue(_dispersionLabel, _pointLabelVarFactors(1))
                            Else
                                _columnNames(_parameters.obscount) = ""
                            End If
                        Else
                            _columnNames(_parameters.obscount) = ""
                        End If

                        ' Per-row accumulators: _rowCount counts present values, _areaValue sums
                        ' them, and _sampleRate and _endTime hold the row's minimum and maximum.
                        _rowCount = 0
                        _areaValue = 0
                        _sampleRate = 1.7E+308
                        _endTime = -1.7E+308

                        ' RawData is first sized to NumVars, filled from index 1 with present
                        ' values only, and then shrunk to _rowCount, so missing cells leave no
                        ' gaps: 3, missing, 7 give RawData(1)=3 and RawData(2)=7.
                        ReDim Preserve _points(_dataFlag).RawData(_parameters.NumVars)
                        For _pageNumber = 1 To _parameters.NumVars
                            If Not _flags(_pageNumber) Then
                                _lengthValue = CDbl(_tagValues(_pageNumber))
                                _referenceSeries(_pageNumber) = _lengthValue
                                SpecialFunctions.TrackMinMax(_lengthValue, _temperatureLimit, _pressureLimit)
                                SpecialFunctions.TrackMinMax(_lengthValue, _sampleRate, _endTime)
                                _areaValue += _referenceSeries(_pageNumber)
                                _rowCount = _rowCount + 1
                                _points(_dataFlag).RawData(_rowCount) = _lengthValue
                            End If
                        Next _pageNumber
                        _points(_dataFlag).NumRawData = _rowCount
                        ReDim Preserve _points(_dataFlag).RawData(_rowCount)
                        ' Range is the row's maximum minus its minimum: values 3 and 7 give 4, and
                        ' a single value gives 0.
                        _points(_dataFlag).Range = _endTime - _sampleRate

                        ' Segment totals before averaging: Count counts points, _orderIndexes
                        ' counts values, _meanTable column 1 sums values and _sectionProperties
                        ' sums ranges.
                        If _bandCount > 0 Then
                            _parameters.Count(_bandCount) += 1
                            _orderIndexes(_bandCount) += _rowCount
                            _meanTable(_bandCount, 1) += _areaValue
                            _sectionProperties(_bandCount) += _points(_dataFlag).Range
                        End If
                        _points(_dataFlag).Count = _rowCount
                        ' The division comes after the segment sum above, because the segment
                        ' total needs the raw sum while the point stores the mean; for example, a
                        ' sum of 10 over 2 values adds 10 to the segment and stores a mean of 5.
                        _areaValue /= _rowCount
                        _points(_dataFlag).xbar = _areaValue
                        ' With moving average or EWMA display on, the smoothed mean or range and
                        ' its limits start at -1.7E+308, the same sentinel the moving range pass
                        ' below uses for no value; ShowMA and ShowEwmaXbar write the same fields.
                        If _parameters.ShowMA = 1 Then
                            _points(_dataFlag).Ewmaxbar = -1.7E+308
                            _points(_dataFlag).ExLimits.Upper = -1.7E+308
                            _points(_dataFlag).ExLimits.Lower = -1.7E+308
                        End If
                        If _parameters.ShowEwmaXbar = 1 Then
                            _points(_dataFlag).Ewmaxbar = -1.7E+308
                            _points(_dataFlag).ExLimits.Upper = -1.7E+308
                            _points(_dataFlag).ExLimits.Lower = -1.7E+308
                        End If
                        If _parameters.ShowEwmaR = 1 Then
                            _points(_dataFlag).EwmaRbar = -1.7E+308
                            _points(_dataFlag).ErLimits.Upper = -1.7E+308
                            _points(_dataFlag).ErLimits.Lower = -1.7E+308
                        End If
                        ' These two calls record the overall span of point ranges and of point
                        ' means used for scaling.
                        SpecialFunctions.TrackMinMax(_points(_dataFlag).Range, _density, _maxRangeLimit)
                        SpecialFunctions.TrackMinMax(_points(_dataFlag).xbar, _massValue, _volumeValue)

                        ' mincount is lowered to the smallest nonzero sample size in the segment;
                        ' MaxCount is taken over all kept rows, including those outside any
                        ' segment, while _nodeIndexes keeps the largest size per segment.
                        If _rowCount > 0 And _bandCount > 0 Then
                            If _rowCount < _parameters.mincount(_bandCount) Then
                                _parameters.mincount(_bandCount) = _rowCount
                            End If
                        End If
                        If _rowCount > _parameters.MaxCount Then
                            _parameters.MaxCount = _rowCount
                        End If
                        If _bandCount > 0 AndAlso _rowCount > _nodeIndexes(_bandCount) Then
                            _nodeIndexes(_bandCount) = _rowCount
                        End If

                        '             if this substantive segment, increment the numer of substantive segments
                        '              with data.
                        If _bandCount > 0 Then
                            _elementOrder(_bandCount) = _elementOrder(_bandCount) + 1
                        End If
                        '  Compute the sample standard deviation ... if the sample size of the sample > 1
                        If _rowCount > 1 Then
                            ' _sectionOrder counts the segment's rows with more than one value,
                            ' which are the rows that get a standard deviation.
                            If _bandCount > 0 Then
                                _sectionOrder(_bandCount) = _sectionOrder(_bandCount) + 1
                            End If
                            ' _seriesCount is 0 only for the first present value, so SsTotalCount
                            ' and _yCoordinates gain one for every present value after the first:
                            ' four values add 3, the degrees of freedom of that row.
                            _seriesCount = 0
                            _points(_dataFlag).SD = 0.0
                            For _pageNumber = 1 To _parameters.NumVars
                                If Not _flags(_pageNumber) Then
                                    ' The squared deviation from the row mean is added to the
                                    ' point's SSTotal, to the segment total in _xCoordinates, and
                                    ' to SD, which holds the sum of squares until the square root
                                    ' below.
                                    _epsilon = _referenceSeries(_pageNumber) - _areaValue
                                    _epsilon *= _epsilon
                                    _points(_dataFlag).SSTotal += _epsilon
                                    If _bandCount > 0 Then
                                        _xCoordinates(_bandCount) += _epsilon
                                    End If
                                    _points(_dataFlag).SD += _epsilon
                                    If _seriesCount = 1 Then
                                        _points(_dataFlag).SsTotalCount += 1
                                        If _bandCount > 0 Then
                                            _yCoordinates(_bandCount) += 1.0
                                        End If
                                    End If
                                    _seriesCount = 1
                                End If
                            Next _pageNumber
                            ' SD becomes the square root of the sum of squares over n-1: values 2,
                            ' 4, 6 have mean 4, sum of squares 8 and SD sqrt(8/2)=2. When all
                            ' values are equal, SD stays 0 and adds nothing to the segment sums.
                            If _points(_dataFlag).SD > 0.0 Then
                                _points(_dataFlag).SD = Math.Sqrt(_points(_dataFlag).SD / (_rowCount - 1))
                                If _bandCount > 0 Then
                                    ' SD squared times (n-1) gives back the row's sum of squares,
                                    ' and _nodeValues adds its degrees of freedom, so their ratio
                                    ' later gives a pooled variance for the segment.
                                    _zCoordinates(_bandCount) += _points(_dataFlag).SD * _points(_dataFlag).SD * (_rowCount - 1)
                                    _nodeValues(_bandCount) += (_rowCount - 1)
                                End If
                                SpecialFunctions.TrackMinMax(_points(_dataFlag).SD, _flowRate, _pressureDrop)
                                If _bandCount > 0 Then
                                    ' _pressures sums the point standard deviations for the
                                    ' segment's average SD.
                                    _pressures(_bandCount) += _points(_dataFlag).SD
                                End If
                            End If
                        Else
                            '  if there is only one data point in this group, use it as the
                            '   summary statistic
                            If Not _flags(1) Then
                                ' Only a value in the first column is used here: _weights counts
                                ' such single-value rows, _moments sums their values and _forces
                                ' sums their squares, for the individual-value sigma worked out in
                                ' the segment pass.
                                If _bandCount > 0 Then
                                    _weights(_bandCount) += 1.0
                                    _moments(_bandCount) += _referenceSeries(1)
                                    _forces(_bandCount) += _referenceSeries(1) * _referenceSeries(1)
                                End If
                            End If
                        End If
                    End If
                Next row
            Else
                ' Table branch: rows run from First to Last, so _points and the name arrays are
                ' sized to Last, and _tagValues is sized by _supportCount to receive each row's
                ' loaded variables.
                ReDim _tagValues(_supportCount)
                _parameters.obscount = 0
                ReDim _points(_parameters.Last)
                ReDim _lineNames(_parameters.Last)
                ReDim _columnNames(_parameters.Last)
                ' _iterationLimit is the row number within this loop, and it is reused that way in
                ' the row-span pass after the scan.
                For _iterationLimit = _parameters.First To _parameters.Last
                    If (_iterationLimit Mod 1000) = 0 Then
                        Call ChartHelpers.PollForCancel()
                        StyleMapper.AppendLine(Panel.RichTextBox_Notes, StringTable.ReadString(570508) & _iterationLimit)
                    End If

                    ' A row is processed only if it passes both the display filter and the
                    ' inclusion check.
                    If FilterEvaluator.CanShowRow(_iterationLimit, True) Then
                        _isRowIncluded = CellClassifier.IsRowIncluded(_iterationLimit)
                        If _isRowIncluded Then
                            ' LoadRowValuesOrBlank fills _tagValues and _valueTypes for the row
                            ' and leaves the missing count in _columnCount.
                            ProcDataHelpers.LoadRowValuesOrBlank(_iterationLimit, _labelIndex, _valueTypes, _tagValues, _columnCount)
                            ' A missing label or a missing point label each lower the count by
                            ' one; they are checked at _valueTypes positions _orderLimit and
                            ' _lastIndex.
                            If _columnCount <> 0 Then
                                If _parameters.LabelVar > 0 Then
                                    If _valueTypes(_orderLimit).IsMissing Then
                                        _columnCount = _columnCount - 1
                                    End If
                                End If
                                If _parameters.PointLabelVar > 0 Then
                                    If _valueTypes(_lastIndex).IsMissing Then
                                        _columnCount = _columnCount - 1
                                    End If
                                End If
                            End If
                            ' Here the test is against NumVars, not SubgroupSize, so a row is kept
                            ' while at least one chart variable is present.
                            If _columnCount < _parameters.NumVars Then
                                _parameters.obscount = _parameters.obscount + 1
                                _dataFlag = _parameters.obscount
                                _points(_parameters.obscount).Row = _iterationLimit
                                _points(_parameters.obscount).Segment = -1
                                ' Same segment search as the grid branch: the last segment
                                ' starting at or before the row decides, with negative values for
                                ' rows past that segment's end.
                                For _pageNumber = 1 To _parameters.CalcRows.NumSegments
                                    If _parameters.CalcRows.rFirst(_pageNumber) <= _iterationLimit Then
                                        If _iterationLimit <= _parameters.CalcRows.RLast(_pageNumber) Then
                                            _points(_parameters.obscount).Segment = _pageNumber
                                        Else
                                            _points(_parameters.obscount).Segment = -_pageNumber
                                        End If
                                    End If
                                Next _pageNumber
                                _bandCount = _points(_parameters.obscount).Segment
                                _points(_parameters.obscount).Missing = _columnCount
                                If _parameters.LabelVar > 0 Then
                                    ' Labels are read from _tagValues at the LabelVar and
                                    ' PointLabelVar positions, with the same fallbacks to the row
                                    ' number and an empty string as in the grid branch.
                                    _dispersionLabel = CStr(_tagValues(_parameters.LabelVar))
                                    If _dispersionLabel > "" Then
                                        _lineNames(_parameters.obscount) = ProcDataHelpers.FormatValue(_dispersionLabel, _labelVarFactors(1))
                                    Else
                                        _lineNames(_parameters.obscount) = Format(_iterationLimit, "")
                                    End If
                                Else
                                    _lineNames(_parameters.obscount) = Format(_iterationLimit, "")
                                End If
                                If _parameters.PointLabelVar > 0 Then
                                    _dispersionLabel = CStr(_tagValues(_parameters.PointLabelVar))
                                    If _dispersionLabel > "" Then
                                        _columnNames(_parameters.obscount) = ProcDataHelpers.FormatValue(_dispersionLabel, _pointLabelVarFactors(1))
                                    Else
                                        _columnNames(_parameters.obscount) = ""
                                    End If
                                Else
                                    _columnNames(_parameters.obscount) = ""
                                End If

                                _rowCount = 0
                                _areaValue = 0
                                _sampleRate = 1.7E+308
                                _endTime = -1.7E+308

                                ' Values are packed as in the grid branch, but presence comes from
                                ' _valueTypes(k).IsMissing and the value is read at that entry's
                                ' VarNo, so chart column k can map to any loaded variable.
                                ReDim Preserve _points(_dataFlag).RawData(_parameters.NumVars)
                                For _pageNumber = 1 To _parameters.NumVars
                                    If Not _valueTypes(_pageNumber).IsMissing Then
                                        _lengthValue = CDbl(_tagValues(_valueTypes(_pageNumber).VarNo))
                                        _referenceSeries(_pageNumber) = _lengthValue
                                        SpecialFunctions.TrackMinMax(_lengthValue, _temperatureLimit, _pressureLimit)
                                        SpecialFunctions.TrackMinMax(_lengthValue, _sampleRate, _endTime)
                                        _areaValue += _referenceSeries(_pageNumber)
                                        _rowCount = _rowCount + 1
                                        _points(_dataFlag).RawData(_rowCount) = _lengthValue
                                    End If
                                Next _pageNumber
                                _points(_dataFlag).NumRawData = _rowCount
                                ReDim Preserve _points(_dataFlag).RawData(_rowCount)
                                ' As above, Range is the maximum minus the minimum of the present
                                ' values.
                                _points(_dataFlag).Range = _endTime - _sampleRate

                                ' Adds this point to the same segment totals as the grid branch:
                                ' points, values, sum of values and sum of ranges.
                                If _bandCount > 0 Then
                                    _parameters.Count(_bandCount) += 1
                                    _orderIndexes(_bandCount) += _rowCount
                                    _meanTable(_bandCount, 1) += _areaValue
                                    _sectionProperties(_bandCount) += _points(_dataFlag).Range
                                End If
                                _points(_dataFlag).Count = _rowCount
                                ' The segment received the raw sum above; the point keeps the
                                ' mean.
                                _areaValue /= _rowCount
                                _points(_dataFlag).xbar = _areaValue
                                If _parameters.ShowMA = 1 Then
                                    _points(_dataFlag).Ewmaxbar = -1.7E+308
                                    _points(_dataFlag).ExLimits.Upper = -1.7E+308
                                    _points(_dataFlag).ExLimits.Lower = -1.7E+308
                                End If
                                If _parameters.ShowEwmaXbar = 1 Then
                                    _points(_dataFlag).Ewmaxbar = -1.7E+308
                                    _points(_dataFlag).ExLimits.Upper = -1.7E+308
                                    _points(_dataFlag).ExLimits.Lower = -1.7E+308
                                End If
                                If _parameters.ShowEwmaR = 1 Then
                                    _points(_dataFlag).EwmaRbar = -1.7E+308
                                    _points(_dataFlag).ErLimits.Upper = -1.7E+308
                                    _points(_dataFlag).ErLimits.Lower = -1.7E+308
                                End If
                                ' This records the overall span of ranges and means, as in the
                                ' grid branch.
                                SpecialFunctions.TrackMinMax(_points(_dataFlag).Range, _density, _maxRangeLimit)
                                SpecialFunctions.TrackMinMax(_points(_dataFlag).xbar, _massValue, _volumeValue)

                                ' In the new Xbar and S, in which the number of points in a
                                '  group can change, "MinCount" (when greater than 1)
                                '  is the minimum number of points that make up a sample
                                If _rowCount > 0 And _bandCount > 0 Then
                                    If _rowCount < _parameters.mincount(_bandCount) Then
                                        _parameters.mincount(_bandCount) = _rowCount
                                    End If
                                End If
                                ' MaxCount tracks the largest sample size over every kept row and
                                ' decides later between subgroup and individual-value statistics.
                                If _rowCount > _parameters.MaxCount Then
                                    _parameters.MaxCount = _rowCount
                                End If

                                If _bandCount > 0 AndAlso _rowCount > _nodeIndexes(_bandCount) Then
                                    _nodeIndexes(_bandCount) = _rowCount
                                End If

                                '             if this substantive segment, increment the numer of substantive segments
                                '              with data.
                                If _bandCount > 0 Then
                                    _elementOrder(_bandCount) = _elementOrder(_bandCount) + 1
                                End If

                                '  Compute the sample standard deviation ... if the sample size of the sample > 1
                                If _rowCount > 1 Then
                                    ' Counts rows with more than one value in the segment, the
                                    ' rows that get a standard deviation.
                                    If _bandCount > 0 Then
                                        _sectionOrder(_bandCount) = _sectionOrder(_bandCount) + 1
                                    End If
                                    ' As in the grid branch, every present value after the first
                                    ' adds one to SsTotalCount and _yCoordinates, giving n-1 per
                                    ' row.
                                    _seriesCount = 0
                                    _points(_dataFlag).SD = 0.0
                                    For _pageNumber = 1 To _parameters.NumVars
                                        If Not _valueTypes(_pageNumber).IsMissing Then
                                            _epsilon = _referenceSeries(_pageNumber) - _areaValue
                                            _epsilon *= _epsilon

                                            _points(_dataFlag).SSTotal += _epsilon
                                            If _bandCount > 0 Then
                                                _xCoordinates(_bandCount) += _epsilon
                                            End If
                                            _points(_dataFlag).SD += _epsilon
                                            If _seriesCount = 1 Then
                                                _points(_dataFlag).SsTotalCount += 1
                                                If _bandCount > 0 Then
                                                    _yCoordinates(_bandCount) += 1.0
                                                End If
                                            End If
                                            _seriesCount = 1
                                        End If
                                    Next _pageNumber
                                    ' SD is sqrt(sum of squares/(n-1)); the segment gets back the
                                    ' sum of squares and n-1 for the pooled estimate, plus SD for
                                    ' the average SD.
                                    If _points(_dataFlag).SD > 0.0 Then
                                        _points(_dataFlag).SD = Math.Sqrt(_points(_dataFlag).SD / (_rowCount - 1))
                                        If _bandCount > 0 Then
                                            _zCoordinates(_bandCount) += _points(_dataFlag).SD * _points(_dataFlag).SD * (_rowCount - 1)
                                            _nodeValues(_bandCount) += (_rowCount - 1)
                                        End If
                                        SpecialFunctions.TrackMinMax(_points(_dataFlag).SD, _flowRate, _pressureDrop)
                                        If _bandCount > 0 Then
                                            _pressures(_bandCount) += _points(_dataFlag).SD
                                        End If
                                    End If
                                Else
                                    '  if there is only one data point in this group, use it as the
                                    '   summary statistic
                                    If Not _valueTypes(1).IsMissing Then
                                        ' Only a present first column feeds the single-value sums
                                        ' of count, total and total of squares.
                                        If _bandCount > 0 Then
                                            _weights(_bandCount) += 1.0
                                            _moments(_bandCount) += _referenceSeries(1)
                                            _forces(_bandCount) += _referenceSeries(1) * _referenceSeries(1)
                                        End If
                                    End If
                                End If
                            End If
                        End If
                    End If
                Next _iterationLimit
            End If
            ' When _columnOffset is nonzero, the first and last point rows of each segment are
            ' recorded. _groupIndexes starts at Last and is lowered, and _sampleEnds starts at 0
            ' and is raised. The absolute segment is used, so points past a segment's end still
            ' count for it: rows 12 (segment 2) and 18 (segment -2) give 12 and 18.
            If _columnOffset <> 0 Then
                ReDim _groupIndexes(_obsCount)
                For _bandCount = 1 To _obsCount
                    _groupIndexes(_bandCount) = _parameters.Last
                Next _bandCount

                ReDim _sampleEnds(_obsCount)
                For _dataFlag = 1 To _parameters.obscount
                    _bandCount = Math.Abs(_points(_dataFlag).Segment)
                    If _bandCount > 0 Then
                        _iterationLimit = _points(_dataFlag).Row
                        If _iterationLimit > _sampleEnds(_bandCount) Then
                            _sampleEnds(_bandCount) = _iterationLimit
                        End If
                        If _iterationLimit < _groupIndexes(_bandCount) Then
                            _groupIndexes(_bandCount) = _iterationLimit
                        End If
                    End If
                Next _dataFlag
            End If
            ' After the scan, caption 117 is the error when no point was recorded or no point had
            ' any value.
            Call ChartHelpers.PollForCancel()
            If _parameters.MaxCount <= 0 Or _parameters.obscount < 1 Then
                ErrorMessage = _captions(117)
                Exit Sub
            End If

            ' _points shrinks to the number of kept points; Preserve keeps their contents.
            ReDim Preserve _points(_parameters.obscount)

            ' Per-segment pass: each segment's sums become averages and sigma estimates, and then
            ' column 0 and the published tables are filled.
            For _bandCount = 1 To _obsCount
                ' The chart constants depend only on MaxCount, so every segment gets the same
                ' values; when MaxCount is 1, size 2 is used, matching the moving range of two
                ' successive points.
                If _parameters.MaxCount > 1 Then
                    _chartScale = DistributionFunctions.CriticalValueLookup(_parameters.MaxCount, _varianceFactors)
                    _d3Value = DistributionFunctions.ApproximateCriticalValue(_parameters.MaxCount, _countFactors)
                    _combinedRange = DistributionFunctions.GammaRatioScale(_parameters.MaxCount)
                    _parameters.MeanFactorF1 = DistributionFunctions.SqrtOneMinusSquare(_parameters.MaxCount, _combinedRange)
                Else
                    _chartScale = DistributionFunctions.CriticalValueLookup(2, _varianceFactors)
                    _d3Value = DistributionFunctions.ApproximateCriticalValue(2, _countFactors)
                    _combinedRange = DistributionFunctions.GammaRatioScale(2)
                    _parameters.MeanFactorF1 = DistributionFunctions.SqrtOneMinusSquare(2, _combinedRange)
                End If
                ' With more than one degree of freedom, _sampleValues is the segment's total sum
                ' of squares over its value count less one per row, and in chart mode 1
                ' _stressGrid column 1 becomes the pooled SD. For example, two rows each with sum
                ' of squares 8 and 2 degrees of freedom give a pooled SD of sqrt(16/4)=2.
                If _yCoordinates(_bandCount) > 1.0 Then
                    _sampleValues(_bandCount) = _xCoordinates(_bandCount) / _yCoordinates(_bandCount)
                    If _chartMode = 1 AndAlso _nodeValues(_bandCount) > 0.0 Then
                        _stressGrid(_bandCount, 1) = Math.Sqrt(_zCoordinates(_bandCount) / _nodeValues(_bandCount))
                    End If
                Else
                    _sampleValues(_bandCount) = 0.0
                    _stressGrid(_bandCount, 1) = 0.0
                End If
                ' When every row has one value there is no range chart; each point's Range becomes
                ' the absolute difference from the previous mean, the first gets the sentinel, and
                ' _deadLoad is their average. Means 5, 8, 6 give ranges of sentinel, 3 and 2, for
                ' an average of 2.5.
                If _parameters.MaxCount = 1 Then
                    _parameters.RangeChart = 0
                    StyleMapper.AppendLine(Panel.RichTextBox_Notes, _captions(133))
                    _flagCount = 0
                    _shearCoefficient = 0.0
                    _averageValue = -1.7E+308
                    For _dataFlag = 1 To _parameters.obscount
                        If (_dataFlag Mod 1000) = 0 Then
                            Call ChartHelpers.PollForCancel()
                            StyleMapper.AppendLine(Panel.RichTextBox_Notes, StringTable.ReadString(570508) & _dataFlag)
                        End If
                        _curvature = _points(_dataFlag).xbar
                        If Not (_averageValue = -1.7E+308) And Not (_curvature = -1.7E+308) Then
                            _flagCount = _flagCount + 1
                            _points(_dataFlag).Range = Math.Abs(_averageValue - _curvature)
                            SpecialFunctions.TrackMinMax(_points(_dataFlag).Range, _density, _maxRangeLimit)
                            _shearCoefficient += _points(_dataFlag).Range
                        Else
                            _points(_dataFlag).Range = -1.7E+308
                        End If
                        ' The previous mean is replaced only by a real value, so a point whose
                        ' mean is the sentinel is skipped and the next range spans it.
                        If _curvature <> -1.7E+308 Then
                            _averageValue = _curvature
                        End If
                    Next _dataFlag
                    Call ChartHelpers.PollForCancel()
                    If _flagCount > 0 Then
                        _deadLoad = _shearCoefficient / _flagCount
                    Else
                        _deadLoad = 0.0
                    End If
                End If
                ' The grand mean is the segment's sum of values over its value count, so points
                ' are weighted by size: sums 10 over 2 values and 30 over 3 values give 40/5=8.
                If _orderIndexes(_bandCount) > 0 Then
                    _forceGrid(_bandCount, 1) = _meanTable(_bandCount, 1) / _orderIndexes(_bandCount)
                    _forceGrid(_bandCount, 2) = _forceGrid(_bandCount, 1)
                    _forceGrid(_bandCount, 3) = _forceGrid(_bandCount, 1)
                End If
                If _parameters.Count(_bandCount) > 0 Then
                    ' With subgroups, every range column of _massMatrix gets the average range, SD
                    ' columns 2 and 3 get the average SD over all of the segment's points, and
                    ' column 1 takes the pooled SD from _stressGrid column 1.
                    If _parameters.MaxCount > 1 Then
                        _massMatrix(_bandCount, 2) = _sectionProperties(_bandCount) / _parameters.Count(_bandCount)
                        _massMatrix(_bandCount, 3) = _massMatrix(_bandCount, 2)
                        _massMatrix(_bandCount, 1) = _massMatrix(_bandCount, 2)

                        _heatFluxGrid(_bandCount, 3) = _pressures(_bandCount) / _parameters.Count(_bandCount)
                        _heatFluxGrid(_bandCount, 2) = _heatFluxGrid(_bandCount, 3)
                        _heatFluxGrid(_bandCount, 1) = _stressGrid(_bandCount, 1)
                    Else
                        ' For individual values, the average moving range fills every range column
                        ' and SD columns 2 and 3 are zero. Column 1 comes from the single values
                        ' as (sum of squares - n*mean^2)/(n-1), floored at 0, then square-rooted:
                        ' 2, 4, 6 give (56-48)/2=4 and 2. _stressGrid column 1 is that SD divided
                        ' by GammaRatioScale of the count.
                        _massMatrix(_bandCount, 2) = _deadLoad
                        _massMatrix(_bandCount, 3) = _deadLoad
                        _massMatrix(_bandCount, 1) = _deadLoad
                        _heatFluxGrid(_bandCount, 3) = 0.0
                        _heatFluxGrid(_bandCount, 2) = 0.0
                        If _weights(_bandCount) > 1.0 Then
                            _moments(_bandCount) = _moments(_bandCount) / _weights(_bandCount)
                            _heatFluxGrid(_bandCount, 1) = (_forces(_bandCount) - _moments(_bandCount) * _moments(_bandCount) * _weights(_bandCount)) / (_weights(_bandCount) - 1.0)
                            If _heatFluxGrid(_bandCount, 1) < 0.0 Then
                                _heatFluxGrid(_bandCount, 1) = 0.0
                            End If
                            _heatFluxGrid(_bandCount, 1) = Math.Sqrt(_heatFluxGrid(_bandCount, 1))
                            _xMinimum = DistributionFunctions.GammaRatioScale(_weights(_bandCount))
                            _stressGrid(_bandCount, 1) = _heatFluxGrid(_bandCount, 1) / _xMinimum
                        End If
                    End If
                End If
                ' _columnIndex picks which _sigmaValues column becomes the working sigma in chart
                ' mode 1: 2 when _chartMode2 is 0 and RangeChart is 0, 3 when _chartMode2 is 0 and
                ' RangeChart is not 0, 1 for mode 1 and 0 for modes 2 and 3. Any other value
                ' leaves the index as it was.
                Select Case _chartMode2
                    Case 0
                        If _parameters.RangeChart = 0 Then
                            _columnIndex = 2
                        Else
                            _columnIndex = 3
                        End If
                    Case 1
                        _columnIndex = 1
                    Case 2, 3
                        _columnIndex = 0
                End Select
                ' The critical values are copied into the names used below, and _d3Value is
                ' exposed as MeanFactorD3.
                _rangeCenter = _combinedRange
                _parameters.MeanFactorD3 = _d3Value
                _maxLoad = _chartScale
                ' Column 0 of sigma is 0 when _printCopies is 0, FixedSigma when StageType is 0,
                ' and otherwise the segment's entry in _nodeCoordinates, where segments beyond
                ' _nodeCount reuse the last entry.
                If _chartMode = 1 Then
                    If _printCopies = 0 Then
                        _stressGrid(_bandCount, 0) = 0.0
                    ElseIf _parameters.StageType = 0 Then
                        _stressGrid(_bandCount, 0) = _parameters.FixedSigma
                    ElseIf _bandCount <= _nodeCount Then
                        _stressGrid(_bandCount, 0) = _nodeCoordinates(_bandCount)
                    Else
                        _stressGrid(_bandCount, 0) = _nodeCoordinates(_nodeCount)
                    End If
                End If
                ' The range and SD figures in column 0 are derived from that sigma through the
                ' chart constants; when _memberCount is 1, the SD column takes sigma unscaled.
                _massMatrix(_bandCount, 0) = _stressGrid(_bandCount, 0) * _maxLoad
                If _memberCount = 1 Then
                    _heatFluxGrid(_bandCount, 0) = _stressGrid(_bandCount, 0)
                Else
                    _heatFluxGrid(_bandCount, 0) = _stressGrid(_bandCount, 0) * _rangeCenter
                End If
                ' The fixed mean for column 0 follows the same pattern: 0 when FixedMeanInt is 0,
                ' fixedxbar when StageType is 0, and otherwise _spanLengths per segment, where
                ' segments beyond _elementCount reuse the last entry.
                If _chartMode = 1 Then
                    If _parameters.FixedMeanInt = 0 Then
                        _forceGrid(_bandCount, 0) = 0.0
                    ElseIf _parameters.StageType = 0 Then
                        _forceGrid(_bandCount, 0) = _parameters.fixedxbar
                    ElseIf _bandCount <= _elementCount Then
                        _forceGrid(_bandCount, 0) = _spanLengths(_bandCount)
                    Else
                        _forceGrid(_bandCount, 0) = _spanLengths(_elementCount)
                    End If
                End If

                Call ChartHelpers.PollForCancel()

                ' The working grids are copied into the tables read later; _meanTable column 1
                ' held the segment's sum of values until here and now receives the grand mean.
                _sigmaValues(_bandCount, 0) = _stressGrid(_bandCount, 0)
                _constantTable(_bandCount, 0) = _massMatrix(_bandCount, 0)
                _f1Table(_bandCount, 0) = _heatFluxGrid(_bandCount, 0)
                _meanTable(_bandCount, 0) = _forceGrid(_bandCount, 0)
                ' Sigma columns 2 and 3 divide the average range and the average SD by their
                ' constants: with a constant of 2, an average range of 6 gives a sigma of 3.
                _stressGrid(_bandCount, 2) = _massMatrix(_bandCount, 2) / _maxLoad
                _stressGrid(_bandCount, 3) = _heatFluxGrid(_bandCount, 3) / _rangeCenter
                ' With subgroups, sigma column 1 is set to the pooled SD held in _heatFluxGrid
                ' column 1; for individual values it keeps the estimate from the single-value
                ' sums.
                If _parameters.MaxCount > 1 Then
                    _stressGrid(_bandCount, 1) = _heatFluxGrid(_bandCount, 1)
                End If
                For _pageNumber = 1 To 3
                    _sigmaValues(_bandCount, _pageNumber) = _stressGrid(_bandCount, _pageNumber)
                    _f1Table(_bandCount, _pageNumber) = _heatFluxGrid(_bandCount, _pageNumber)
                    _meanTable(_bandCount, _pageNumber) = _forceGrid(_bandCount, _pageNumber)
                    _constantTable(_bandCount, _pageNumber) = _massMatrix(_bandCount, _pageNumber)
                Next _pageNumber
            Next _bandCount

            ' In chart mode 1, column 0 becomes the working values: sigma from the column chosen
            ' by _columnIndex, and the computed grand mean when FixedMeanInt is 0 or the fixed
            ' mean otherwise.
            If _chartMode = 1 Then
                For _bandCount = 1 To _obsCount
                    _stressGrid(_bandCount, 0) = _sigmaValues(_bandCount, _columnIndex)
                    If _parameters.FixedMeanInt = 0 Then
                        _forceGrid(_bandCount, 0) = _meanTable(_bandCount, 1)
                    Else
                        _forceGrid(_bandCount, 0) = _meanTable(_bandCount, 0)
                    End If
                Next _bandCount
            End If
            ' In chart mode 2 with more than one segment, text is added to _comment at each point
            ' where the segment value changes, naming the index of the last point before the
            ' change; segments 1, 1, 2 add one note naming 2, and a first point outside segment 1
            ' also adds a note.
            If _chartMode = 2 Then
                If _obsCount > 1 Then
                    currentSegment = 1
                    For obsIndex = 1 To _parameters.obscount
                        If _points(obsIndex).Segment <> currentSegment Then
                            lastObs = obsIndex - 1
                            _comment = _comment & StringTable.ReadString(50523) & lastObs.ToString() & GlobalSettings.PrinterName & StringTable.ReadString(20641)
                            currentSegment = _points(obsIndex).Segment
                        End If
                    Next obsIndex
                Else
                    _comment = ""
                End If
            End If
            ' The moving average and EWMA min/max pairs start at the extreme doubles so that the
            ' limit routines below can track them.
            _parameters.MAmin = 1.7E+308
            _parameters.MAmax = -1.7E+308
            _parameters.xewmamin = 1.7E+308
            _parameters.xewmamax = -1.7E+308
            _parameters.REWMAmin = 1.7E+308
            _parameters.REWMAmax = -1.7E+308
            ' Limits and run counts are computed twice, first with ChartType 1 and then with
            ' ChartType 0; each ChartType is set before the routines that read it, followed by the
            ' mean chart limits.
            _rulerCount = 1
            _parameters.ChartType = 1
            Call ComputeLimits()
            Call CountRunExceptions()
            _parameters.ChartType = 0
            Call ComputeChartLimits()
            Call CountRunExceptions()
            Call ComputeXbarLimits()
        End Sub

    End Class
End Namespace
