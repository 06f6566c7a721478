' Gathers the per-point and per-segment statistics for a control chart, then calls the routines
' that derive the limits. The row ranges are set first. Each usable row then becomes one
' XbarPoints entry holding its present values, mean, range, standard deviation, labels and segment
' number; a row is a subgroup-table row when InputType is 0 and a filtered data row otherwise.
' While the rows are read, sums for each segment build up in parallel arrays sized by
' CalcRows.NumSegments. A second pass over the segments turns those sums into grand means, average
' ranges, average or pooled deviations and sigma estimates in columns 1 to 3, with column 0
' holding fixed or staged values. The values 1.7E+308 and -1.7E+308 serve both as seeds for
' running extremes and as a "not available" marker.
Option Strict Off
Option Explicit On

Namespace Reporting
Partial Friend NotInheritable Class ChartNotesWriter

    Private Sub ComputeChartData()
        ' segcount, pointIndex and tempvar2 are used only by the segment-change footnote near the
        ' end; Chartrow is the subgroup-table row counter.
        Dim segcount, pointIndex, tempvar2, Chartrow As Integer

        ' Copy the screen rows
        ControlChartRules.SetRowRange(_parameters.RowStop, _parameters.CalcRows)
        ' CalcRows and ChartRows are both filled from the same RowStop, so either one can be the
        ' wider of the two.
        ControlChartRules.SetRowRange(_parameters.RowStop, _parameters.ChartRows)

        ' First and Last become the union of the two ranges: calc rows 5..40 with chart rows 1..30
        ' give First 1 and Last 40.
        _parameters.First = _parameters.CalcRows.First
        _parameters.Last = _parameters.CalcRows.Last
        If _parameters.ChartRows.Last > _parameters.Last Then _parameters.Last = _parameters.ChartRows.Last
        If _parameters.ChartRows.First < _parameters.First Then _parameters.First = _parameters.ChartRows.First
        ' Drop out of none or one row of data.
        If _parameters.Last <= _parameters.First Then
            ' A span of zero or one row cannot hold a chart, so the method stops here with a
            ' message and nothing below is allocated.
            ErrorMessage = _footerLines(116)
            Exit Sub
        End If

        ' Fill up the screen limits.
        If _parameters.InputType = 0 Then
            ' For subgroup-table input the subgroup table must exist before the loop below reads
            ' _cellValues, and the number of value columns equals the subgroup size.
            CalculateSubgroupSizes()
            BuildSubgroupTable()
            _parameters.NumVars = _parameters.SubgroupSize
        End If

        ' Segment numbers run from 1 to _groupCount. Slot 0 of every 1-D array is unused, and
        ' column 0 of the 2-D tables holds the fixed or staged figures set later.
        _groupCount = _parameters.CalcRows.NumSegments
        ReDim _barOffsets(_groupCount)
        ReDim _barHeights(_groupCount)
        ReDim _barWidths(_groupCount)
        ReDim _sequenceOrder(_groupCount)
        ReDim _fillLevels(_groupCount)
        ReDim _factorMatrix(_groupCount, 3)
        ReDim _gridWeights(_groupCount, 3)
        ReDim _gridResiduals(_groupCount, 3)
        ReDim _rulerLengths(_groupCount)
        ReDim _rangeValues(_groupCount, 3)
        ReDim _rulerGrid(_groupCount, 3)
        ReDim _rulerRanges(_groupCount, 3)
        ReDim _sigmaTable(_groupCount, 3)
        ReDim _surfaceResiduals(_groupCount, 3)
        ReDim _scatterDeltas(_groupCount)
        ReDim _scatterXValues(_groupCount)
        ReDim _scatterYValues(_groupCount)
        If _plotMode = 1 Then
            ' These two tables are allocated here only when _plotMode is 1; otherwise they keep
            ' their earlier size.
            ReDim _surfaceWeights(_groupCount, 3)
            ReDim _valueMatrix(_groupCount, 3)
        End If
        ReDim _scatterWeights(_groupCount)
        ReDim _scatterZValues(_groupCount)
        ReDim _centerValues(_groupCount, 3)
        ReDim _valueWeights(_groupCount, 3)
        ReDim _markerIndices(_groupCount)
        ReDim _categoryIndices(_groupCount)
        ' _auxiliaryWeights holds one subgroup's values by column position and is reused for every
        ' row.
        ReDim _auxiliaryWeights(_parameters.NumVars)
        ReDim _parameters.mincount(_groupCount)
        ReDim _parameters.XCenter(_groupCount)
        ReDim _parameters.XSigma(_groupCount)
        ReDim _parameters.arbar(_groupCount)
        ReDim _parameters.axbar(_groupCount)
        ReDim _parameters.brbar(_groupCount)
        ReDim _parameters.ScaledXBarHigh(_groupCount)
        ReDim _parameters.rcenter(_groupCount)
        ReDim _parameters.rsigma(_groupCount)
        ReDim _parameters.Mean(_groupCount)
        ReDim _parameters.Sigma(_groupCount)
        ReDim _parameters.capcount(_groupCount)
        ReDim _parameters.cl3Lower(_groupCount)
        ReDim _parameters.cl3upper(_groupCount)
        ReDim _parameters.cl4lower(_groupCount)
        ReDim _parameters.cl4upper(_groupCount)
        ReDim _parameters.PrcntUs(_groupCount)
        ReDim _parameters.PrcntLs(_groupCount)
        ReDim _parameters.LimitBins(_groupCount, 7)
        ReDim _parameters.bincount(_groupCount, 7)
        ReDim _parameters.CpkFirst(_groupCount)
        ReDim _parameters.CpkSecond(_groupCount)
        ReDim _parameters.cpk(_groupCount)
        ReDim _parameters.CapabilityCp(_groupCount)
        ReDim _parameters.ztarget(_groupCount)
        ReDim _parameters.zlower(_groupCount)
        ReDim _parameters.zupper(_groupCount)
        ReDim _parameters.cpLower(_groupCount)
        ReDim _parameters.cpUpper(_groupCount)
        ReDim _parameters.cpkLower(_groupCount)
        ReDim _parameters.cpkUpper(_groupCount)
        ReDim _parameters.Freq(_groupCount, 10)
        ReDim _parameters.xbarLow(_groupCount)
        ReDim _parameters.xbarUp(_groupCount)
        ReDim _parameters.sbarLow(_groupCount)
        ReDim _parameters.sbarUp(_groupCount)
        ReDim _parameters.rbarLow(_groupCount)
        ReDim _parameters.rbarUp(_groupCount)
        ReDim _parameters.Count(_groupCount)
        ReDim _scatterGroups(_groupCount)
        ReDim _sampleIds(_groupCount)
        ReDim _groupIds(_groupCount)

        _reportPageCount = 1000
        _axisPosition = 0
        ReDim _valueSeries(_reportPageCount)
        ' Each low/high pair starts at the opposite extreme, so that the first value handed to
        ' AdjustLimit can settle both ends.
        _minLimit = 1.7E+308
        _maxLimit = -1.7E+308
        _valueKurtosis = _minLimit
        _valueSkew = _maxLimit
        _rulerMaximum = 1.7E+308
        _rulerMinimum = -1.7E+308

        ' Seeding mincount with NumVars means any smaller subgroup met in a segment lowers it, and
        ' a segment with no points keeps NumVars.
        For _currentIndex = 1 To _groupCount
            _parameters.mincount(_currentIndex) = _parameters.NumVars
        Next
        _parameters.MaxCount = 0

        ' _fitResidual and _fitQuality track the extreme single values over all points, apart from
        ' the extremes of means and ranges.
        _fitQuality = -1.7E+308
        _fitResidual = 1.7E+308

        ' One note line is written to the panel before rows are scanned, and progress lines follow
        ' every 1000 rows.
        StyleMapper.AppendLine(_panel.RichTextBox_Notes, _footerLines(34))

        If _parameters.InputType = 0 Then
            ' In subgroup-table mode the point arrays are sized to the largest possible number of
            ' subgroups and trimmed to obscount once the scan ends.
            ReDim _auxiliaryRows(_parameters.SubgroupSize)
            _parameters.obscount = 0
            ReDim XbarPoints(_maxGroups)
            ReDim PointNotes(_maxGroups)
            ReDim PointTags(_maxGroups)
            For Chartrow = 1 To _maxGroups
                ' _flagValues is re-created for each row so flags from the previous subgroup
                ' cannot carry over.
                ReDim _flagValues(_parameters.SubgroupSize)
                If Chartrow Mod 1000 = 0 Then
                    ' PollForCancel is called on every thousandth row, along with a progress note
                    ' that shows the row number reached.
                    ChartHelpers.PollForCancel()
                    StyleMapper.AppendLine(_panel.RichTextBox_Notes, StringTable.ReadString(1018429) & CStr(Chartrow))
                End If

                ' MarkMissingCells fills _flagValues and _auxiliaryRows for this row and leaves a
                ' count in _reportRowsPerPage; the row is dropped below when that count reaches
                ' SubgroupSize.
                ProcDataHelpers.MarkMissingCells(Chartrow, _parameters.SubgroupSize, _cellValues, _flagValues, _auxiliaryRows, _reportRowsPerPage)
                If _reportRowsPerPage <> 0 Then
                    If _parameters.LabelVar > 0 Then
                        ' A missing label takes one off the count, so the label column does not
                        ' weigh in the drop test.
                        If _valueItems(LabelIndex).IsMissing Then
                            _reportRowsPerPage = _reportRowsPerPage - 1
                        End If
                    End If
                End If

                If _reportRowsPerPage >= _parameters.SubgroupSize Then
                    Continue For
                End If
                ' obscount counts accepted points only, so XbarPoints stays packed with no gaps
                ' for dropped rows; CurrentIndex is the point slot, while _currentIndex becomes
                ' the segment.
                _parameters.obscount = _parameters.obscount + 1
                CurrentIndex = _parameters.obscount

                XbarPoints(_parameters.obscount).Row = Chartrow
                XbarPoints(_parameters.obscount).Segment = -1
                ' Every segment is scanned and later ones override earlier ones. The result is the
                ' last segment whose start is at or before the row: positive if the row lies
                ' inside it, negative if past its end, and -1 before all starts. With segments
                ' 1..10 and 21..30, row 5 gives 1, row 15 gives -1, row 25 gives 2 and row 35
                ' gives -2.
                For _highlightIndex = 1 To _parameters.CalcRows.NumSegments
                    If _parameters.CalcRows.rFirst(_highlightIndex) <= Chartrow Then
                        If Chartrow <= _parameters.CalcRows.RLast(_highlightIndex) Then
                            XbarPoints(_parameters.obscount).Segment = _highlightIndex
                        Else
                            XbarPoints(_parameters.obscount).Segment = 0 - _highlightIndex
                        End If
                    End If
                Next

                ' A point outside every segment is still charted, but every per-segment sum below
                ' checks _currentIndex > 0 and leaves it out.
                _currentIndex = XbarPoints(_parameters.obscount).Segment

                XbarPoints(_parameters.obscount).Missing = _reportRowsPerPage

                If _parameters.LabelVar > 0 Then
                    ' In the subgroup table the label sits in the column just past the data, and
                    ' the point label in the one after that.
                    _suffix = CStr(_cellValues(Chartrow, _parameters.SubgroupSize + 1))
                    If _suffix > "" Then
                        PointNotes(_parameters.obscount) = ProcDataHelpers.FormatValue(_suffix, _labelVarFactors(1))
                    Else
                        ' With no label value, the point is named by its row number.
                        PointNotes(_parameters.obscount) = Format(Chartrow, "")
                    End If
                Else
                    PointNotes(_parameters.obscount) = Format(Chartrow, "")
                End If

                If _parameters.PointLabelVar > 0 Then
                    _suffix = CStr(_cellValues(Chartrow, _parameters.SubgroupSize + 2))
                    If _suffix > "" Then
                        PointTags(_parameters.obscount) = ProcDataHelpers.FormatValue(_suffix, _pointLabelVarFactors(1))
                    Else
                        PointTags(_parameters.obscount) = ""
                    End If
                Else
                    PointTags(_parameters.obscount) = ""
                End If

                ' _valueRange holds the running sum of the subgroup's values here and becomes
                ' their mean once the loop ends; floor and noise track this subgroup's lowest and
                ' highest values.
                _rowCount = 0
                _valueRange = 0.0#
                _objectFloor = 1.7E+308
                _objectNoise = -1.7E+308
                With XbarPoints(CurrentIndex)
                    ' RawData is first sized for every column, then trimmed to the number of
                    ' present values, which are stored packed from index 1.
                    ReDim Preserve .RawData(_parameters.NumVars)
                End With

                For _highlightIndex = 1 To _parameters.NumVars
                    If Not _flagValues(_highlightIndex) Then
                        _valueMean = CDbl(_auxiliaryRows(_highlightIndex))

                        _auxiliaryWeights(_highlightIndex) = _valueMean
                        SpecialFunctions.AdjustLimit(_valueMean, _fitResidual, _fitQuality)
                        SpecialFunctions.AdjustLimit(_valueMean, _objectFloor, _objectNoise)
                        _valueRange = _valueRange + _auxiliaryWeights(_highlightIndex)
                        _rowCount = _rowCount + 1
                        XbarPoints(CurrentIndex).RawData(_rowCount) = _valueMean
                    End If
                Next

                XbarPoints(CurrentIndex).NumRawData = _rowCount
                With XbarPoints(CurrentIndex)
                    ReDim Preserve .RawData(_rowCount)
                End With
                ' The range is the spread between the highest and lowest present values, for
                ' example 9 - 3 = 6 for the values 3, 7, 9.
                XbarPoints(CurrentIndex).Range = _objectNoise - _objectFloor

                If _currentIndex > 0 Then
                    ' Per segment: the number of subgroups, the total number of values, the sum of
                    ' values and the sum of ranges, which later give the grand mean and the
                    ' average range.
                    _parameters.Count(_currentIndex) = _parameters.Count(_currentIndex) + 1
                    _sequenceOrder(_currentIndex) = _sequenceOrder(_currentIndex) + _rowCount
                    _centerValues(_currentIndex, 1) = _centerValues(_currentIndex, 1) + _valueRange
                    _fillLevels(_currentIndex) = _fillLevels(_currentIndex) + XbarPoints(CurrentIndex).Range
                End If

                XbarPoints(CurrentIndex).Count = _rowCount
                ' The sum becomes the subgroup mean; points 3, 7, 9 give 19 / 3 = 6.333.
                _valueRange = _valueRange / _rowCount
                XbarPoints(CurrentIndex).Xbar = _valueRange
                If _parameters.ShowMA = 1 Then
                    ' The sentinel marks the moving-average and EWMA figures as not yet computed;
                    ' the moving average and the EWMA of means share the Ewmaxbar and ExLimits
                    ' fields.
                    XbarPoints(CurrentIndex).Ewmaxbar = -1.7E+308
                    XbarPoints(CurrentIndex).ExLimits.Upper = -1.7E+308
                    XbarPoints(CurrentIndex).ExLimits.Lower = -1.7E+308
                End If
                If _parameters.ShowEwmaXbar = 1 Then
                    XbarPoints(CurrentIndex).Ewmaxbar = -1.7E+308
                    XbarPoints(CurrentIndex).ExLimits.Upper = -1.7E+308
                    XbarPoints(CurrentIndex).ExLimits.Lower = -1.7E+308
                End If
                If _parameters.ShowEwmaR = 1 Then
                    XbarPoints(CurrentIndex).EwmaRbar = -1.7E+308
                    XbarPoints(CurrentIndex).ErLimits.Upper = -1.7E+308
                    XbarPoints(CurrentIndex).ErLimits.Lower = -1.7E+308
                End If

                ' These feed the chart-wide extremes of ranges and means, in the pairs seeded
                ' before the loop.
                SpecialFunctions.AdjustLimit(XbarPoints(CurrentIndex).Range, _minLimit, _maxLimit)
                SpecialFunctions.AdjustLimit(XbarPoints(CurrentIndex).Xbar, _valueKurtosis, _valueSkew)

                If _rowCount > 0 And _currentIndex > 0 Then
                    If _rowCount < _parameters.mincount(_currentIndex) Then
                        _parameters.mincount(_currentIndex) = _rowCount
                    End If
                End If

                If _rowCount > _parameters.MaxCount Then _parameters.MaxCount = _rowCount
                ' AndAlso matters here: for a point with a negative segment, indexing
                ' _scatterGroups would throw, so the index is never reached. _scatterGroups keeps
                ' the largest subgroup size per segment.
                If _currentIndex > 0 AndAlso _rowCount > _scatterGroups(_currentIndex) Then
                    _scatterGroups(_currentIndex) = _rowCount
                End If

                If _currentIndex > 0 Then
                    ' _categoryIndices ends up with the same per-segment subgroup count as
                    ' _parameters.Count.
                    _categoryIndices(_currentIndex) = _categoryIndices(_currentIndex) + 1
                End If

                If _rowCount > 1 Then
                    If _currentIndex > 0 Then
                        ' _markerIndices counts only the subgroups with two or more values, which
                        ' are the only ones that can give a standard deviation.
                        _markerIndices(_currentIndex) = _markerIndices(_currentIndex) + 1
                    End If

                    ' _binCount is a first-value flag: SsTotalCount and _scatterYValues skip the
                    ' first present value, so each subgroup adds n - 1 to them, its degrees of
                    ' freedom.
                    _binCount = 0
                    XbarPoints(CurrentIndex).SD = 0.0#
                    For _highlightIndex = 1 To _parameters.NumVars
                        If Not _flagValues(_highlightIndex) Then

                            _rulerOffset = _auxiliaryWeights(_highlightIndex) - _valueRange
                            _rulerOffset = _rulerOffset * _rulerOffset
                            XbarPoints(CurrentIndex).SSTotal = XbarPoints(CurrentIndex).SSTotal + _rulerOffset
                            ' _scatterXValues sums squared deviations per segment, and
                            ' _scatterYValues sums the matching degrees of freedom.
                            If _currentIndex > 0 Then _scatterXValues(_currentIndex) = _scatterXValues(_currentIndex) + _rulerOffset
                            XbarPoints(CurrentIndex).SD = XbarPoints(CurrentIndex).SD + _rulerOffset
                            If _binCount = 1 Then

                                XbarPoints(CurrentIndex).SsTotalCount = XbarPoints(CurrentIndex).SsTotalCount + 1
                                If _currentIndex > 0 Then
                                    _scatterYValues(_currentIndex) = _scatterYValues(_currentIndex) + 1
                                End If
                            End If

                            _binCount = 1
                        End If
                    Next

                    If XbarPoints(CurrentIndex).SD > 0.0# Then
                        ' Sample standard deviation with n - 1: the values 2, 4, 6 have mean 4 and
                        ' squared deviations summing to 8, so SD = sqrt(8 / 2) = 2.
                        XbarPoints(CurrentIndex).SD = System.Math.Sqrt(XbarPoints(CurrentIndex).SD / (_rowCount - 1))
                        If _currentIndex > 0 Then
                            ' Squaring SD and multiplying by n - 1 restores the sum of squares, 8
                            ' in the example, so the segment's pooled deviation can be formed
                            ' later from these sums and the degrees of freedom.
                            _scatterZValues(_currentIndex) = _scatterZValues(_currentIndex) + (XbarPoints(CurrentIndex).SD * XbarPoints(CurrentIndex).SD * (_rowCount - 1))

                            _scatterWeights(_currentIndex) = _scatterWeights(_currentIndex) + (_rowCount - 1)

                        End If

                        ' A subgroup whose values are all equal has SD 0 and skips this block, so
                        ' it adds nothing to the pooled sums, the SD extremes or the SD total.
                        SpecialFunctions.AdjustLimit(XbarPoints(CurrentIndex).SD, _rulerMaximum, _rulerMinimum)
                        If _currentIndex > 0 Then
                            _rulerLengths(_currentIndex) = _rulerLengths(_currentIndex) + XbarPoints(CurrentIndex).SD
                        End If
                    End If
                Else
                    ' Single-value subgroups add their count, sum and sum of squares for the
                    ' individuals-chart deviation, but only when the lone value is in the first
                    ' column.
                    If Not _flagValues(1) Then
                        If _currentIndex > 0 Then
                            _barHeights(_currentIndex) = _barHeights(_currentIndex) + 1
                            _barOffsets(_currentIndex) = _barOffsets(_currentIndex) + _auxiliaryWeights(1)
                            _barWidths(_currentIndex) = _barWidths(_currentIndex) + (_auxiliaryWeights(1) * _auxiliaryWeights(1))
                        End If
                    End If
                End If

            Next

        Else
            ' For data-row input the points can be at most one per row up to Last, and
            ' _auxiliaryRows holds one loaded row indexed by variable number.
            ReDim _auxiliaryRows(_reportPageIndex)
            _parameters.obscount = 0
            ReDim XbarPoints(_parameters.Last)
            ReDim PointNotes(_parameters.Last)
            ReDim PointTags(_parameters.Last)
            For _bandCount = _parameters.First To _parameters.Last
                If _bandCount Mod 1000 = 0 Then
                    ChartHelpers.PollForCancel()
                    StyleMapper.AppendLine(_panel.RichTextBox_Notes, StringTable.ReadString(570508) & CStr(_bandCount))
                End If

                ' A row must pass both the display filter and IsRowIncluded before it is read.
                If FilterEvaluator.CanShowRow(_bandCount, True) Then

                    _isDirty = IsRowIncluded(_bandCount)
                    If _isDirty Then
                        ProcDataHelpers.LoadRowValuesOrBlank(_bandCount, LabelIndex, _valueItems, _auxiliaryRows, _reportRowsPerPage)
                        ' Here both the label and the point-label items count toward the drop
                        ' test, so a missing one of either is taken back off the count.
                        If _reportRowsPerPage <> 0 Then
                            If _parameters.LabelVar > 0 Then
                                If _valueItems(_auxiliaryIndex).IsMissing Then
                                    _reportRowsPerPage = _reportRowsPerPage - 1
                                End If
                            End If
                            If _parameters.PointLabelVar > 0 Then
                                If _valueItems(_auxiliaryTotal).IsMissing Then
                                    _reportRowsPerPage = _reportRowsPerPage - 1
                                End If
                            End If
                        End If

                        ' The row is dropped when the count left after the label adjustments
                        ' reaches the number of value variables.
                        If _reportRowsPerPage >= _parameters.NumVars Then
                            Continue For
                        End If
                        _parameters.obscount = _parameters.obscount + 1
                        CurrentIndex = _parameters.obscount

                        XbarPoints(_parameters.obscount).Row = _bandCount
                        XbarPoints(_parameters.obscount).Segment = -1
                        For _highlightIndex = 1 To _parameters.CalcRows.NumSegments
                            If _parameters.CalcRows.rFirst(_highlightIndex) <= _bandCount Then
                                If _bandCount <= _parameters.CalcRows.RLast(_highlightIndex) Then
                                    XbarPoints(_parameters.obscount).Segment = _highlightIndex
                                Else
                                    XbarPoints(_parameters.obscount).Segment = 0 - _highlightIndex
                                End If
                            End If
                        Next

                        _currentIndex = XbarPoints(_parameters.obscount).Segment

                        XbarPoints(_parameters.obscount).Missing = _reportRowsPerPage

                        If _parameters.LabelVar > 0 Then
                            ' Labels are read from the loaded row by their own variable numbers
                            ' rather than by value position.
                            _suffix = CStr(_auxiliaryRows(_parameters.LabelVar))
                            If _suffix > "" Then
                                PointNotes(_parameters.obscount) = ProcDataHelpers.FormatValue(_suffix, _labelVarFactors(1))
                            Else
                                PointNotes(_parameters.obscount) = Format(_bandCount, "")
                            End If
                        Else
                            PointNotes(_parameters.obscount) = Format(_bandCount, "")
                        End If

                        If _parameters.PointLabelVar > 0 Then
                            _suffix = CStr(_auxiliaryRows(_parameters.PointLabelVar))
                            If _suffix > "" Then
                                PointTags(_parameters.obscount) = ProcDataHelpers.FormatValue(_suffix, _pointLabelVarFactors(1))
                            Else
                                PointTags(_parameters.obscount) = ""
                            End If
                        Else
                            PointTags(_parameters.obscount) = ""
                        End If

                        _rowCount = 0
                        _valueRange = 0.0#
                        _objectFloor = 1.7E+308
                        _objectNoise = -1.7E+308
                        With XbarPoints(CurrentIndex)
                            ReDim Preserve .RawData(_parameters.NumVars)
                        End With
                        For _highlightIndex = 1 To _parameters.NumVars
                            If Not _valueItems(_highlightIndex).IsMissing Then
                                ' _valueItems maps each value position to its variable number in
                                ' the loaded row; _auxiliaryWeights stays indexed by position for
                                ' the deviation pass below.
                                _valueMean = CDbl(_auxiliaryRows(_valueItems(_highlightIndex).VarNo))

                                _auxiliaryWeights(_highlightIndex) = _valueMean
                                SpecialFunctions.AdjustLimit(_valueMean, _fitResidual, _fitQuality)
                                SpecialFunctions.AdjustLimit(_valueMean, _objectFloor, _objectNoise)
                                _valueRange = _valueRange + _auxiliaryWeights(_highlightIndex)
                                _rowCount = _rowCount + 1
                                XbarPoints(CurrentIndex).RawData(_rowCount) = _valueMean
                            End If

                        Next

                        XbarPoints(CurrentIndex).NumRawData = _rowCount
                        With XbarPoints(CurrentIndex)
                            ReDim Preserve .RawData(_rowCount)
                        End With

                        XbarPoints(CurrentIndex).Range = _objectNoise - _objectFloor

                        If _currentIndex > 0 Then
                            _parameters.Count(_currentIndex) = _parameters.Count(_currentIndex) + 1
                            _sequenceOrder(_currentIndex) = _sequenceOrder(_currentIndex) + _rowCount
                            _centerValues(_currentIndex, 1) = _centerValues(_currentIndex, 1) + _valueRange
                            _fillLevels(_currentIndex) = _fillLevels(_currentIndex) + XbarPoints(CurrentIndex).Range
                        End If

                        XbarPoints(CurrentIndex).Count = _rowCount
                        _valueRange = _valueRange / _rowCount
                        XbarPoints(CurrentIndex).Xbar = _valueRange
                        If _parameters.ShowMA = 1 Then
                            XbarPoints(CurrentIndex).Ewmaxbar = -1.7E+308
                            XbarPoints(CurrentIndex).ExLimits.Upper = -1.7E+308
                            XbarPoints(CurrentIndex).ExLimits.Lower = -1.7E+308
                        End If
                        If _parameters.ShowEwmaXbar = 1 Then
                            XbarPoints(CurrentIndex).Ewmaxbar = -1.7E+308
                            XbarPoints(CurrentIndex).ExLimits.Upper = -1.7E+308
                            XbarPoints(CurrentIndex).ExLimits.Lower = -1.7E+308
                        End If
                        If _parameters.ShowEwmaR = 1 Then
                            XbarPoints(CurrentIndex).EwmaRbar = -1.7E+308
                            XbarPoints(CurrentIndex).ErLimits.Upper = -1.7E+308
                            XbarPoints(CurrentIndex).ErLimits.Lower = -1.7E+308
                        End If

                        SpecialFunctions.AdjustLimit(XbarPoints(CurrentIndex).Range, _minLimit, _maxLimit)
                        SpecialFunctions.AdjustLimit(XbarPoints(CurrentIndex).Xbar, _valueKurtosis, _valueSkew)
                        If _rowCount > 0 And _currentIndex > 0 Then
                            If _rowCount < _parameters.mincount(_currentIndex) Then
                                _parameters.mincount(_currentIndex) = _rowCount
                            End If
                        End If

                        If _rowCount > _parameters.MaxCount Then _parameters.MaxCount = _rowCount
                        If _currentIndex > 0 AndAlso _rowCount > _scatterGroups(_currentIndex) Then
                            _scatterGroups(_currentIndex) = _rowCount
                        End If

                        If _currentIndex > 0 Then
                            _categoryIndices(_currentIndex) = _categoryIndices(_currentIndex) + 1
                        End If

                        If _rowCount > 1 Then
                            If _currentIndex > 0 Then
                                _markerIndices(_currentIndex) = _markerIndices(_currentIndex) + 1
                            End If

                            _binCount = 0
                            XbarPoints(CurrentIndex).SD = 0.0#
                            For _highlightIndex = 1 To _parameters.NumVars
                                If Not _valueItems(_highlightIndex).IsMissing Then

                                    _rulerOffset = _auxiliaryWeights(_highlightIndex) - _valueRange
                                    _rulerOffset = _rulerOffset * _rulerOffset
                                    XbarPoints(CurrentIndex).SSTotal = XbarPoints(CurrentIndex).SSTotal + _rulerOffset
                                    If _currentIndex > 0 Then _scatterXValues(_currentIndex) = _scatterXValues(_currentIndex) + _rulerOffset
                                    XbarPoints(CurrentIndex).SD = XbarPoints(CurrentIndex).SD + _rulerOffset
                                    If _binCount = 1 Then

                                        XbarPoints(CurrentIndex).SsTotalCount = XbarPoints(CurrentIndex).SsTotalCount + 1
                                        If _currentIndex > 0 Then
                                            _scatterYValues(_currentIndex) = _scatterYValues(_currentIndex) + 1
                                        End If
                                    End If

                                    _binCount = 1
                                End If
                            Next

                            If XbarPoints(CurrentIndex).SD > 0.0# Then
                                XbarPoints(CurrentIndex).SD = System.Math.Sqrt(XbarPoints(CurrentIndex).SD / (_rowCount - 1))
                                If _currentIndex > 0 Then
                                    _scatterZValues(_currentIndex) = _scatterZValues(_currentIndex) + (XbarPoints(CurrentIndex).SD * XbarPoints(CurrentIndex).SD * (_rowCount - 1))

                                    _scatterWeights(_currentIndex) = _scatterWeights(_currentIndex) + (_rowCount - 1)

                                End If

                                SpecialFunctions.AdjustLimit(XbarPoints(CurrentIndex).SD, _rulerMaximum, _rulerMinimum)
                                If _currentIndex > 0 Then
                                    _rulerLengths(_currentIndex) = _rulerLengths(_currentIndex) + XbarPoints(CurrentIndex).SD
                                End If
                            End If
                        Else
                            If Not _valueItems(1).IsMissing Then
                                If _currentIndex > 0 Then
                                    _barHeights(_currentIndex) = _barHeights(_currentIndex) + 1
                                    _barOffsets(_currentIndex) = _barOffsets(_currentIndex) + _auxiliaryWeights(1)
                                    _barWidths(_currentIndex) = _barWidths(_currentIndex) + (_auxiliaryWeights(1) * _auxiliaryWeights(1))
                                End If
                            End If
                        End If

                    End If
                End If

            Next

            'First Point Label
            If _parameters.MaxCount = 1 AndAlso (_parameters.CalcRows.Method = 1 Or _parameters.CalcRows.Method = 3) _
                  AndAlso _parameters.First > 1 Then
                ' For individuals data using method 1 or 3, the row just before First is read so
                ' that the first point can have a moving range. Its first value goes into
                ' _hatchAngle, or the sentinel when that value is missing; this row does not go
                ' through the row filters.
                ReDim _auxiliaryCells(1)
                ProcDataHelpers.LoadRowValuesOrBlank(_parameters.First - 1, LabelIndex, _valueItems, _auxiliaryCells, _reportRowsPerPage)
                If Not _valueItems(1).IsMissing Then
                    _hatchAngle = CDbl(_auxiliaryCells(_valueItems(1).VarNo))
                Else
                    _hatchAngle = -1.7E+308
                End If
            End If
        End If

        If _sectionPageCount <> 0 Then
            ' When _sectionPageCount is set, the lowest and highest charted row of each segment
            ' are recorded. The lowest starts at Last and the highest at 0, as left by ReDim.
            ReDim _sortedIndices(_groupCount)
            For _currentIndex = 1 To _groupCount : _sortedIndices(_currentIndex) = _parameters.Last : Next
            ReDim _rankOrder(_groupCount)
            For CurrentIndex = 1 To _parameters.obscount
                ' Abs puts points past a segment's end into that segment's extent, and points
                ' before every start (-1) into segment 1.
                _currentIndex = System.Math.Abs(XbarPoints(CurrentIndex).Segment)
                If _currentIndex > 0 Then
                    _bandCount = XbarPoints(CurrentIndex).Row
                    If _bandCount > _rankOrder(_currentIndex) Then _rankOrder(_currentIndex) = _bandCount
                    If _bandCount < _sortedIndices(_currentIndex) Then _sortedIndices(_currentIndex) = _bandCount
                End If
            Next
        End If

        ChartHelpers.PollForCancel()

        If _parameters.MaxCount <= 0 Or _parameters.obscount < 1 Then
            ' With no accepted point, or only empty subgroups, there is nothing to chart.
            ErrorMessage = _footerLines(117)
            Exit Sub
        End If

        ' Only XbarPoints is trimmed to the accepted count; PointNotes and PointTags keep their
        ' scan size.
        ReDim Preserve XbarPoints(_parameters.obscount)

        For _currentIndex = 1 To _groupCount
            If _parameters.MaxCount > 1 Then
                ' The factors depend only on the largest subgroup size, with 2 for individuals
                ' charts, where the moving range spans two points; they are recomputed on every
                ' segment pass.
                _combinedSpread = DistributionFunctions.CriticalValueLookup(_parameters.MaxCount, _coordinatesX)
                _curveSmooth = DistributionFunctions.ApproximateCriticalValue(_parameters.MaxCount, _coordinatesY)
                _combinedSpreadA = DistributionFunctions.GammaRatioScale(_parameters.MaxCount)
                _parameters.MeanFactorF1 = DistributionFunctions.SqrtOneMinusSquare(_parameters.MaxCount, _combinedSpreadA)
            Else
                _combinedSpread = DistributionFunctions.CriticalValueLookup(2, _coordinatesX)
                _curveSmooth = DistributionFunctions.ApproximateCriticalValue(2, _coordinatesY)
                _combinedSpreadA = DistributionFunctions.GammaRatioScale(2)
                _parameters.MeanFactorF1 = DistributionFunctions.SqrtOneMinusSquare(2, _combinedSpreadA)
            End If

            If _scatterYValues(_currentIndex) > 1.0# Then
                ' _scatterDeltas is the segment's pooled variance (squared deviations over degrees
                ' of freedom), and in plot mode 1 the pooled deviation is the square root of the
                ' same ratio taken from the SD sums.
                _scatterDeltas(_currentIndex) = _scatterXValues(_currentIndex) / _scatterYValues(_currentIndex)
                If _plotMode = 1 AndAlso _scatterWeights(_currentIndex) > 0.0# Then
                    _surfaceWeights(_currentIndex, 1) = System.Math.Sqrt(_scatterZValues(_currentIndex) / _scatterWeights(_currentIndex))
                End If
            Else
                _scatterDeltas(_currentIndex) = 0.0#
                _surfaceWeights(_currentIndex, 1) = 0.0#
            End If

            If _parameters.MaxCount = 1 Then
                ' With one value per subgroup there is no range chart; ranges are replaced below
                ' by moving ranges between consecutive means.
                _parameters.RangeChart = 0
                StyleMapper.AppendLine(_panel.RichTextBox_Notes, _footerLines(133))
                _repeatCount = 0
                _axisMinOffset = 0.0#
                ' The predecessor of the first point is the value read before First when that was
                ' loaded, otherwise the sentinel, which leaves the first point without a range.
                If _parameters.CalcRows.Method = 1 Or _parameters.CalcRows.Method = 3 Then
                    If _parameters.First > 1 Then
                        _gridSpacing = _hatchAngle
                    Else
                        _gridSpacing = -1.7E+308
                    End If
                Else
                    _gridSpacing = -1.7E+308
                End If
                ' This moving-range pass covers every point, across segment boundaries, and is
                ' repeated on each segment pass with the same results.
                For CurrentIndex = 1 To _parameters.obscount
                    If CurrentIndex Mod 1000 = 0 Then
                        ChartHelpers.PollForCancel()
                        StyleMapper.AppendLine(_panel.RichTextBox_Notes, StringTable.ReadString(570508) & CStr(CurrentIndex))
                    End If
                    _scatterXi = XbarPoints(CurrentIndex).Xbar
                    If Not (_gridSpacing = -1.7E+308) And Not (_scatterXi = -1.7E+308) Then
                        _repeatCount = _repeatCount + 1
                        ' Moving range |previous - current|: means 5, 8, 6 with no predecessor
                        ' give the sentinel, then 3, then 2.
                        XbarPoints(CurrentIndex).Range = System.Math.Abs(_gridSpacing - _scatterXi)
                        SpecialFunctions.AdjustLimit(XbarPoints(CurrentIndex).Range, _minLimit, _maxLimit)
                        _axisMinOffset = _axisMinOffset + XbarPoints(CurrentIndex).Range
                    Else
                        XbarPoints(CurrentIndex).Range = -1.7E+308
                    End If
                    ' The predecessor only moves on when the current mean is not the sentinel.
                    If _scatterXi <> -1.7E+308 Then
                        _gridSpacing = _scatterXi
                    End If
                Next
                ChartHelpers.PollForCancel()
                If _repeatCount > 0 Then
                    ' Average moving range over the ranges that exist: (3 + 2) / 2 = 2.5 in the
                    ' example; 0 when there are none.
                    _paddingRatio = _axisMinOffset / _repeatCount
                Else
                    _paddingRatio = 0.0#
                End If
            End If

            If _sequenceOrder(_currentIndex) > 0 Then
                ' The grand mean is weighted by values, not by subgroups: the sum of all values
                ' over their count. Columns 2 and 3 copy column 1.
                _valueMatrix(_currentIndex, 1) = _centerValues(_currentIndex, 1) / _sequenceOrder(_currentIndex)
                _valueMatrix(_currentIndex, 2) = _valueMatrix(_currentIndex, 1)
                _valueMatrix(_currentIndex, 3) = _valueMatrix(_currentIndex, 1)
            End If

            If _parameters.Count(_currentIndex) > 0 Then
                If _parameters.MaxCount > 1 Then
                    ' The average range over the segment's subgroups goes into columns 1 to 3 of
                    ' _gridWeights, and the average SD into columns 2 and 3 of _rulerGrid. Column
                    ' 1 of _rulerGrid takes the pooled deviation from _surfaceWeights.
                    _gridWeights(_currentIndex, 2) = _fillLevels(_currentIndex) / _parameters.Count(_currentIndex)
                    _gridWeights(_currentIndex, 3) = _gridWeights(_currentIndex, 2)
                    _gridWeights(_currentIndex, 1) = _gridWeights(_currentIndex, 2)
                    _rulerGrid(_currentIndex, 3) = _rulerLengths(_currentIndex) / _parameters.Count(_currentIndex)

                    _rulerGrid(_currentIndex, 2) = _rulerGrid(_currentIndex, 3)

                    _rulerGrid(_currentIndex, 1) = _surfaceWeights(_currentIndex, 1)

                Else
                    ' For individuals all three range columns take the average moving range, and
                    ' the SD columns are 0.
                    _gridWeights(_currentIndex, 2) = _paddingRatio
                    _gridWeights(_currentIndex, 3) = _paddingRatio
                    _gridWeights(_currentIndex, 1) = _paddingRatio
                    _rulerGrid(_currentIndex, 3) = 0.0#
                    _rulerGrid(_currentIndex, 2) = 0.0#
                    If _barHeights(_currentIndex) > 1.0# Then
                        _barOffsets(_currentIndex) = _barOffsets(_currentIndex) / _barHeights(_currentIndex)
                        ' Sample deviation from the sums, (sum of squares - mean^2 * n) / (n - 1):
                        ' the values 2, 4, 6 give (56 - 48) / 2 = 4 and then sqrt 2. A small
                        ' negative result from rounding is clamped to 0 first. _barOffsets is
                        ' overwritten with the mean in place.
                        _rulerGrid(_currentIndex, 1) = ((_barWidths(_currentIndex) - (_barOffsets(_currentIndex) * _barOffsets(_currentIndex) * _barHeights(_currentIndex))) / (_barHeights(_currentIndex) - 1.0#))
                        If _rulerGrid(_currentIndex, 1) < 0.0# Then
                            _rulerGrid(_currentIndex, 1) = 0.0#
                        End If

                        _rulerGrid(_currentIndex, 1) = System.Math.Sqrt(_rulerGrid(_currentIndex, 1))
                        _scaleMin = DistributionFunctions.GammaRatioScale(_barHeights(_currentIndex))
                        ' The individuals deviation in column 1 of _surfaceWeights is divided by
                        ' the factor for n equal to the number of single values.
                        _surfaceWeights(_currentIndex, 1) = _rulerGrid(_currentIndex, 1) / _scaleMin
                    End If
                End If
            End If

            ' _scatterNu picks which sigma column is used after the loop: 2 (from the average
            ' range) or 3 (from the average SD) for 0, column 1 (pooled or individuals) for 1, and
            ' the fixed or staged column 0 for 2 and 3. Any other value leaves _columnIndex as it
            ' was.
            Select Case _scatterNu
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

            _lastMeanTotal = _combinedSpreadA
            _parameters.MeanFactorD3 = _curveSmooth
            _derivedLimit = _combinedSpread

            If _plotMode = 1 Then
                If _histogramWidth = 0 Then
                    ' With _histogramWidth at 0 there is no fixed or staged sigma, and column 0
                    ' stays 0.
                    _surfaceWeights(_currentIndex, 0) = 0.0#
                Else
                    ' With StageType 0 every segment gets the one fixed sigma. Otherwise each
                    ' segment takes its own fitted value, and segments past _modelIterations take
                    ' the entry at _modelIterations.
                    If _parameters.StageType = 0 Then
                        _surfaceWeights(_currentIndex, 0) = _parameters.FixedSigma
                    Else
                        If _currentIndex <= _modelIterations Then
                            _surfaceWeights(_currentIndex, 0) = _fittedValues(_currentIndex)
                        Else
                            _surfaceWeights(_currentIndex, 0) = _fittedValues(_modelIterations)
                        End If
                    End If
                End If
            End If

            ' Column 0 of the range and SD tables is derived from the column-0 sigma: times
            ' _derivedLimit for the range, and times _lastMeanTotal for the SD unless
            ' _maxIterations is 1.
            _gridWeights(_currentIndex, 0) = _surfaceWeights(_currentIndex, 0) * _derivedLimit
            If _maxIterations = 1 Then
                _rulerGrid(_currentIndex, 0) = _surfaceWeights(_currentIndex, 0)
            Else
                _rulerGrid(_currentIndex, 0) = _surfaceWeights(_currentIndex, 0) * _lastMeanTotal
            End If
            If _plotMode = 1 Then
                ' Column 0 of the mean table is 0 without a fixed mean, the fixed mean for
                ' StageType 0, and otherwise the staged value for the segment, with segments past
                ' _modelDegrees taking the last entry.
                If _parameters.FixedMeanInt = 0 Then
                    _valueMatrix(_currentIndex, 0) = 0.0#
                Else
                    If _parameters.StageType = 0 Then
                        _valueMatrix(_currentIndex, 0) = _parameters.fixedxbar
                    Else
                        If _currentIndex <= _modelDegrees Then
                            _valueMatrix(_currentIndex, 0) = _residualsSeries(_currentIndex)
                        Else
                            _valueMatrix(_currentIndex, 0) = _residualsSeries(_modelDegrees)
                        End If
                    End If
                End If
            End If

            ChartHelpers.PollForCancel()

            ' Column 0 of each working table is copied into the matching result table.
            _sigmaTable(_currentIndex, 0) = _surfaceWeights(_currentIndex, 0)
            _factorMatrix(_currentIndex, 0) = _gridWeights(_currentIndex, 0)
            _rangeValues(_currentIndex, 0) = _rulerGrid(_currentIndex, 0)
            _centerValues(_currentIndex, 0) = _valueMatrix(_currentIndex, 0)

            ' Sigma from the average range divided by its factor goes into column 2, and from the
            ' average SD divided by its factor into column 3. For individuals column 3 ends up 0.
            _surfaceWeights(_currentIndex, 2) = _gridWeights(_currentIndex, 2) / _derivedLimit
            _surfaceWeights(_currentIndex, 3) = _rulerGrid(_currentIndex, 3) / _lastMeanTotal

            If _parameters.MaxCount > 1 Then
                ' Column 1 is replaced by the pooled deviation only for subgrouped data; for
                ' individuals it keeps the value set from the moving-value sums.
                _surfaceWeights(_currentIndex, 1) = _rulerGrid(_currentIndex, 1)
            End If
            ' Columns 1 to 3 of each working table are copied into the matching result tables for
            ' this segment.
            For _highlightIndex = 1 To 3
                _sigmaTable(_currentIndex, _highlightIndex) = _surfaceWeights(_currentIndex, _highlightIndex)
                _rangeValues(_currentIndex, _highlightIndex) = _rulerGrid(_currentIndex, _highlightIndex)
                _centerValues(_currentIndex, _highlightIndex) = _valueMatrix(_currentIndex, _highlightIndex)
                _factorMatrix(_currentIndex, _highlightIndex) = _gridWeights(_currentIndex, _highlightIndex)
            Next
        Next

        If _plotMode = 1 Then
            For _currentIndex = 1 To _groupCount
                ' In plot mode 1, column 0 finally holds the chosen sigma (using _columnIndex as
                ' left by the last segment pass) and the chosen center: the grand mean without a
                ' fixed mean, or the fixed or staged mean.
                _surfaceWeights(_currentIndex, 0) = _sigmaTable(_currentIndex, _columnIndex)
                If _parameters.FixedMeanInt = 0 Then
                    _valueMatrix(_currentIndex, 0) = _centerValues(_currentIndex, 1)
                Else
                    _valueMatrix(_currentIndex, 0) = _centerValues(_currentIndex, 0)
                End If
            Next
        End If

        If _plotMode = 2 Then

            If _groupCount > 1 Then

                ' Each time a point's segment differs from the current one, a note with the number
                ' of points before it is added to Footnote. Segments 1, 1, 1, 2, 2 add one note
                ' carrying 3. Negative segment numbers count as changes too.
                segcount = 1

                For pointIndex = 1 To _parameters.obscount
                    If XbarPoints(pointIndex).Segment <> segcount Then

                        tempvar2 = pointIndex - 1
                        Footnote = Footnote & StringTable.ReadString(50523) & tempvar2.ToString() & GlobalSettings.PrinterName & StringTable.ReadString(20641)
                        segcount = XbarPoints(pointIndex).Segment

                    End If
                Next
            Else
                Footnote = ""
            End If
        End If

        ' These extremes are reset to their seeds here, before the limit routines below run.
        _parameters.MAmin = 1.7E+308
        _parameters.MAmax = -1.7E+308
        _parameters.xewmamin = 1.7E+308
        _parameters.xewmamax = -1.7E+308
        _parameters.REWMAmin = 1.7E+308
        _parameters.REWMAmax = -1.7E+308

        ' The mean-limit pass runs with ChartType 1, and the second pass with ChartType 0; each is
        ' followed by its own CountRunExceptions call, and ComputeControlLimits comes last.
        _rulerCount = 1
        _parameters.ChartType = 1
        ComputeXbarLimits()
        CountRunExceptions()
        _parameters.ChartType = 0
        ComputeLimits()
        CountRunExceptions()
        ComputeControlLimits()

    End Sub
End Class
End Namespace
