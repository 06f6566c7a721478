' Recomputes the per-segment statistics behind a subgroup control chart, then passes them to the
' limit and run-rule routines. RecalculateChart settles the row span from the calc and chart row
' ranges and zeroes every per-segment array. It then makes one pass over the data, either over the
' prepared cell table (InputType 0) or over filtered sheet rows. Each usable row becomes an
' XbarTypeArray entry with its mean, range and standard deviation, and those values are summed
' into the segment that owns the row. A second pass per segment turns the sums into mean, range
' and sigma estimates in columns 1 to 3 beside a fixed column 0, and copies them into
' ScaleFactors, CenterFactors, CenterFactorsAlt and _meanTable. All state is shared through
' _parameters and the class fields, so each stage reads what the stage before it has just written.
Namespace Reporting
Partial Friend NotInheritable Class ChartBuilder2

    ''' <summary>
    ''' Exits early at two checks. Each leaves _errorMessage set from _messages and skips the limit
    ''' routines at the end.
    ''' </summary>
    Private Sub RecalculateChart()
        '-------------------------------------------------------------------
        '     SORT THE CHART ROWS
        '-------------------------------------------------------------------
        ControlChartRules.SetRowRange(_parameters.RowStop, _parameters.CalcRows)
        ' Both ranges are trimmed against the same RowStop before First and Last are read from
        ' them. The span below therefore starts from the calc rows and is only widened by the
        ' chart rows.
        ControlChartRules.SetRowRange(_parameters.RowStop, _parameters.ChartRows)
        _parameters.First = _parameters.CalcRows.First
        _parameters.Last = _parameters.CalcRows.Last

        '     If the last chart row is larger than the last calc row, extend
        '     the range to it.
        If _parameters.ChartRows.Last > _parameters.Last Then _parameters.Last = _parameters.ChartRows.Last

        '     Same check is applied to the first row.
        If _parameters.ChartRows.First < _parameters.First Then
            _parameters.First = _parameters.ChartRows.First
        End If

        '-------------------------------------------------------------------
        '     ERROR CHECKING
        '-------------------------------------------------------------------
        If _parameters.Last <= _parameters.First Then
            ' A one-row or reversed span fails here; for example, First 5 and Last 5 stops with
            ' message 116 before any array is resized.
            _errorMessage = _messages(116)
            Exit Sub
        End If
        '-------------------------------------------------------------------

        If _parameters.InputType = 0 Then
            ' Subgroup sizes are computed before BuildDataTable. NumVars takes SubgroupSize here
            ' because it sizes _binCounts and seeds mincount further down.
            ComputeSubgroupSizes()

            Call BuildDataTable()
            '
            _parameters.NumVars = _parameters.SubgroupSize
        End If

        ' There is one slot per calc-row segment. Every per-segment array below runs from 0 to
        ' this value and segments use 1 upward; in the second dimension, 0 to 3, column 0 holds
        ' the fixed or chosen value and columns 1 to 3 hold the estimates computed from data.
        LastSubgroupIndex = _parameters.CalcRows.NumSegments

        ReDim _weightVector(LastSubgroupIndex)
        ' ReDim without Preserve gives fresh zero-filled arrays. This matters because the read
        ' loops below only add into them, so sums from a previous call would otherwise carry over.
        ReDim _
          _meanVector(LastSubgroupIndex),
          _stdVector(LastSubgroupIndex),
          _cellCounts(LastSubgroupIndex),
          _coefficientValues(LastSubgroupIndex),
          CenterFactors(LastSubgroupIndex, 3),
          _correlationMatrix(LastSubgroupIndex, 3),
          _designMatrix(LastSubgroupIndex, 3),
          _tickPositions(LastSubgroupIndex),
          CenterFactorsAlt(LastSubgroupIndex, 3),
          _projectionMatrix(LastSubgroupIndex, 3),
          _hessianMatrix(LastSubgroupIndex, 3),
          ScaleFactors(LastSubgroupIndex, 3),
          _residualMatrix(LastSubgroupIndex, 3),
          _standardizedResiduals(LastSubgroupIndex),
          _xValues(LastSubgroupIndex),
          _yValues(LastSubgroupIndex)
        If _reportMode = 1 Then
            ' Only report mode 1 reallocates and zeroes these two; in any other mode they keep
            ' their current size and contents.
            ReDim _
              _inverseMatrix(LastSubgroupIndex, 3),
              _contrastMatrix(LastSubgroupIndex, 3)
        End If
        ReDim _
          _predictedValues(LastSubgroupIndex),
          _zValues(LastSubgroupIndex),
          _meanTable(LastSubgroupIndex, 3),
          _errorMatrix(LastSubgroupIndex, 3)
        ReDim _
          _rowSelection(LastSubgroupIndex),
          _columnSelection(LastSubgroupIndex)
        ' Holds the present values of the current row by variable position, so it is sized by
        ' NumVars rather than by segment.
        ReDim _binCounts(_parameters.NumVars)
        ' These per-segment result arrays in _parameters are all zeroed and indexed by segment.
        ' LimitBins and bincount carry 8 columns (0 to 7) and Freq carries 11 (0 to 10).
        ReDim _parameters.mincount(LastSubgroupIndex)
        ReDim _parameters.XCenter(LastSubgroupIndex)
        ReDim _parameters.XSigma(LastSubgroupIndex)
        ReDim _parameters.arbar(LastSubgroupIndex)
        ReDim _parameters.axbar(LastSubgroupIndex)
        ReDim _parameters.brbar(LastSubgroupIndex)
        ReDim _parameters.ScaledXBarHigh(LastSubgroupIndex)
        ReDim _parameters.rcenter(LastSubgroupIndex)
        ReDim _parameters.rsigma(LastSubgroupIndex)
        ReDim _parameters.Mean(LastSubgroupIndex)
        ReDim _parameters.Sigma(LastSubgroupIndex)
        ReDim _parameters.capcount(LastSubgroupIndex)
        ReDim _parameters.cl3Lower(LastSubgroupIndex)
        ReDim _parameters.cl3upper(LastSubgroupIndex)
        ReDim _parameters.cl4lower(LastSubgroupIndex)
        ReDim _parameters.cl4upper(LastSubgroupIndex)
        ReDim _parameters.PrcntUs(LastSubgroupIndex)
        ReDim _parameters.PrcntLs(LastSubgroupIndex)
        ReDim _parameters.LimitBins(LastSubgroupIndex, 7)
        ReDim _parameters.bincount(LastSubgroupIndex, 7)
        ReDim _parameters.CpkFirst(LastSubgroupIndex)
        ReDim _parameters.CpkSecond(LastSubgroupIndex)
        ReDim _parameters.cpk(LastSubgroupIndex)
        ReDim _parameters.CapabilityCp(LastSubgroupIndex)
        ReDim _parameters.ztarget(LastSubgroupIndex)
        ReDim _parameters.zlower(LastSubgroupIndex)
        ReDim _parameters.zupper(LastSubgroupIndex)
        ReDim _parameters.cpLower(LastSubgroupIndex)
        ReDim _parameters.cpUpper(LastSubgroupIndex)
        ReDim _parameters.cpkLower(LastSubgroupIndex)
        ReDim _parameters.cpkUpper(LastSubgroupIndex)
        ReDim _parameters.Freq(LastSubgroupIndex, 10)
        ReDim _parameters.xbarLow(LastSubgroupIndex)
        ReDim _parameters.xbarUp(LastSubgroupIndex)
        ReDim _parameters.sbarLow(LastSubgroupIndex)
        ReDim _parameters.sbarUp(LastSubgroupIndex)
        ReDim _parameters.rbarLow(LastSubgroupIndex)
        ReDim _parameters.rbarUp(LastSubgroupIndex)
        '     INITIALIZE THOSE VARIABLES.
        '-------------------------------------------------------------------

        ReDim _parameters.Count(LastSubgroupIndex)
        ' The read loops build each segment's largest per-row value count in _outlierIndices,
        ' starting from zero here.
        ReDim _outlierIndices(LastSubgroupIndex)
        ReDim _highlightRows(LastSubgroupIndex)
        ReDim _highlightColumns(LastSubgroupIndex)
        '     Initialize the subgroup plotting table variables.
        _fontSize = 1000
        ' _fontSize doubles as the upper bound for _rowTotals, which therefore gets 1001 slots, 0
        ' to 1000.
        _seriesIndex = 0
        ReDim _rowTotals(_fontSize)

        ' These pairs are seeded at opposite extremes of Double: the second argument of each
        ' AdjustLimit call starts at +1.7E+308 and the third at -1.7E+308.
        ' MinLowerLimit/MaxUpperLimit go with row ranges, _standardError/_altMean with row means,
        ' and _logLikelihood/_gradientValue with row standard deviations.
        MinLowerLimit = 1.7E+308
        MaxUpperLimit = -1.7E+308
        _standardError = MinLowerLimit
        _altMean = MaxUpperLimit
        _logLikelihood = 1.7E+308
        _gradientValue = -1.7E+308
        '
        '-------------------------------------------------------------------

        Dim k, j, priorObs, i As Integer
        For CurrentIndex = 1 To LastSubgroupIndex
            ' mincount starts at NumVars, the most values a row can contribute, so the read loops
            ' can only lower it toward the smallest row in the segment.
            _parameters.mincount(CurrentIndex) = _parameters.NumVars
        Next CurrentIndex
        '
        _parameters.MaxCount = 0
        ' The all-rows value pair gets the same seeding and is passed to AdjustLimit as (value,
        ' _maxValue, _minValue).
        _minValue = -1.7E+308
        _maxValue = 1.7E+308
        StyleMapper.AppendLine(_panel.RichTextBox_Notes, _messages(34))
        '-------------------------------------------------------------------
        '     LOOP THROUGH THE DATA SET TO READ THE SUBGROUP DATA
        '     AND PUT IT INTO THE XBAR STRUCTURE ARRAY.
        '     THIS IS DONE FOR EACH INDIVIDUAL XBAR STRUCTURE.
        '-------------------------------------------------------------------
        '
        If _parameters.InputType = 0 Then
            '
            ReDim _dataRecords(_parameters.SubgroupSize)
            '
            _parameters.obscount = 0
            ' Each kept table row gets at most one entry, so MaxRowIndex is enough. The array is
            ' cut back to obscount after the loop, once the number of kept rows is known.
            ReDim _
              XbarTypeArray(MaxRowIndex),
              _rowLabels(MaxRowIndex),
              _columnLabels(MaxRowIndex)
            '
            '     "I" loops through all data rows depending on the input format.
            For i = 1 To MaxRowIndex
                '
                ReDim _cellFlags(_parameters.SubgroupSize)
                '
                If i Mod 1000 = 0 Then
                    ' Every 1000th row, such as rows 1000 and 2000, polls for cancellation and
                    ' writes the row number to the notes panel.
                    Call ChartHelpers.PollForCancel()
                    StyleMapper.AppendLine(_panel.RichTextBox_Notes, StringTable.ReadString(1018429) & CStr(i))
                End If
                '     GET VARIABLES FROM SPECIFIED COLUMNS
                Call _
                  ProcDataHelpers.MarkMissingCells(i, _parameters.SubgroupSize, CellTable, _cellFlags, _dataRecords, _lineSpacing)
                '
                If _lineSpacing <> 0 Then
                    ' A missing label value is taken off the missing count, so the label alone
                    ' cannot make a row look emptier than its data.
                    If _parameters.LabelVar > 0 Then
                        If _valueLevels(_labelIndex).IsMissing Then
                            _lineSpacing = _lineSpacing - 1
                        End If
                    End If
                End If
                '
                If _lineSpacing < _parameters.SubgroupSize Then
                    ' A row is kept while its missing count stays below SubgroupSize. With
                    ' SubgroupSize 5, a row missing all 5 values is skipped with no entry, while a
                    ' row missing 4 is kept with a single value.
                    _parameters.obscount = _parameters.obscount + 1
                    _index = _parameters.obscount
                    XbarTypeArray(_parameters.obscount).Row = i
                    ' -1 is the default that stays on rows lying before every segment's first row.
                    XbarTypeArray(_parameters.obscount).Segment = -1

                    '
                    For _panelIndex = 1 To _parameters.CalcRows.NumSegments
                        ' Each segment whose first row is at or before i overwrites Segment, so
                        ' the last such segment wins: the value is positive when i is inside it
                        ' and negative when i lies past its last row. With segment 1 covering rows
                        ' 1-10 and segment 2 covering rows 20-30, row 15 gets -1, row 25 gets 2
                        ' and row 35 gets -2. Only positive values feed the per-segment sums
                        ' below.
                        If _parameters.CalcRows.rFirst(_panelIndex) <= i Then
                            If i <= _parameters.CalcRows.RLast(_panelIndex) Then
                                XbarTypeArray(_parameters.obscount).Segment = _panelIndex
                            Else
                                XbarTypeArray(_parameters.obscount).Segment = -_panelIndex
                            End If
                        End If
                    Next _panelIndex
                    CurrentIndex = XbarTypeArray(_parameters.obscount).Segment
                    ' Missing keeps the count after the label adjustment above.
                    XbarTypeArray(_parameters.obscount).Missing = _lineSpacing
                    If _parameters.LabelVar > 0 Then
                        ' The row label sits in the column after the SubgroupSize data columns; an
                        ' empty label falls back to the row number.
                        _reportTitle = CStr(CellTable(i, _parameters.SubgroupSize + 1))
                        If _reportTitle > "" Then
                            _rowLabels(_parameters.obscount) = ProcDataHelpers.FormatValue(_reportTitle, _labelVarFactors(1))
                        Else
                            _rowLabels(_parameters.obscount) = _
                             Format(i)
                        End If
                    Else
                        _rowLabels(_parameters.obscount) = _
                         Format(i)
                    End If
                    If _parameters.PointLabelVar > 0 Then
                        ' The point label is in the next column along and stays an empty string
                        ' when absent or blank.
                        _reportTitle = CStr(CellTable(i, _parameters.SubgroupSize + 2))
                        If _reportTitle > "" Then
                            _columnLabels(_parameters.obscount) = ProcDataHelpers.FormatValue(_reportTitle, _pointLabelVarFactors(1))
                        Else
                            _columnLabels(_parameters.obscount) = ""
                        End If
                    Else
                        _columnLabels(_parameters.obscount) = ""
                    End If
                    '           count the values and average them to obtain the
                    '           subgroup mean. initialize some variables
                    _columnCount = 0
                    ' _nullMean holds the running sum until it is divided into the mean below. The
                    ' _varianceRatio/_averageRunLength pair is reseeded for each row so that Range
                    ' covers only this row.
                    _nullMean = 0
                    _varianceRatio = 1.7E+308
                    _averageRunLength = -1.7E+308
                    ' RawData starts at full width and is cut back after the loop to the values
                    ' actually present.
                    ReDim Preserve XbarTypeArray(_index).RawData(_parameters.NumVars)

                    For _panelIndex = 1 To _parameters.NumVars
                        If Not _cellFlags(_panelIndex) Then
                            ' Missing cells are skipped. RawData packs the present values into 1
                            ' to _columnCount, while _binCounts keeps each value at its variable
                            ' position. _binCounts is later read only at unflagged positions, so
                            ' entries left from earlier rows are not used.
                            _alphaLevel = CDbl(_dataRecords(_panelIndex))
                            _binCounts(_panelIndex) = _alphaLevel
                            Call SpecialFunctions.AdjustLimit(_alphaLevel, _maxValue, _minValue)
                            Call SpecialFunctions.AdjustLimit(_alphaLevel, _varianceRatio, _averageRunLength)
                            _nullMean = _nullMean + _binCounts(_panelIndex)
                            _columnCount = _columnCount + 1
                            '
                            XbarTypeArray(_index).RawData(_columnCount) = _alphaLevel
                        End If
                    Next _panelIndex
                    '
                    XbarTypeArray(_index).NumRawData = _columnCount
                    ' With NumVars 5 and two missing cells, RawData ends with upper bound 3.
                    ReDim Preserve _
                      XbarTypeArray(_index).RawData(_columnCount)
                    ' Range is the difference of the row pair after AdjustLimit has seen every
                    ' present value of the row.
                    XbarTypeArray(_index).Range = _averageRunLength - _varianceRatio
                    ' 
                    '           get the sum of the ranges, the counts, the mins and max,
                    '           and the segment means.
                    If CurrentIndex > 0 Then
                        '
                        _parameters.Count(CurrentIndex) = _parameters.Count(CurrentIndex) + 1
                        ' Only rows inside a segment add to its row count, value count, value sum
                        ' (column 1 of _meanTable) and range sum. Rows past a segment's end still
                        ' get their own statistics.
                        _cellCounts(CurrentIndex) = _cellCounts(CurrentIndex) + _columnCount
                        _meanTable(CurrentIndex, 1) = _meanTable(CurrentIndex, 1) + _nullMean
                        _coefficientValues(CurrentIndex) = _coefficientValues(CurrentIndex) + XbarTypeArray(_index).Range
                    End If
                    XbarTypeArray(_index).Count = _columnCount
                    ' The mean divides by the number of present values, not by NumVars.
                    _nullMean = _nullMean / _columnCount
                    XbarTypeArray(_index).xbar = _nullMean
                    '
                    If _parameters.ShowMA = 1 Then
                        ' In this method -1.7E+308 marks "no value", and the moving-range pass
                        ' below tests for it. ShowMA and ShowEwmaXbar both reset the same Ewmaxbar
                        ' fields.
                        XbarTypeArray(_index).Ewmaxbar = -1.7E+308
                        XbarTypeArray(_index).ExLimits.Upper = -1.7E+308
                        XbarTypeArray(_index).ExLimits.Lower = -1.7E+308
                    End If
                    '
                    If _parameters.ShowEwmaXbar = 1 Then
                        XbarTypeArray(_index).Ewmaxbar = -1.7E+308
                        XbarTypeArray(_index).ExLimits.Upper = -1.7E+308
                        XbarTypeArray(_index).ExLimits.Lower = -1.7E+308
                    End If
                    '
                    If _parameters.ShowEwmaR = 1 Then
                        ' The EWMA range fields are marked the same way for the range chart.
                        XbarTypeArray(_index).EwmaRbar = -1.7E+308
                        XbarTypeArray(_index).ErLimits.Upper = -1.7E+308
                        XbarTypeArray(_index).ErLimits.Lower = -1.7E+308
                    End If
                    '
                    Call _
                      SpecialFunctions.AdjustLimit(XbarTypeArray(_index).Range, MinLowerLimit, MaxUpperLimit)
                    ' Each row's range and mean go to their own AdjustLimit pair, including rows
                    ' outside any segment.
                    Call _
                      SpecialFunctions.AdjustLimit(XbarTypeArray(_index).xbar, _standardError, _altMean)
                    '
                    '-------------------------------------------------------------------
                    '
                    If _columnCount > 0 And CurrentIndex > 0 Then
                        ' mincount tracks the smallest value count per segment and MaxCount the
                        ' largest overall. MaxCount later chooses between the subgroup and
                        ' individuals paths and drives the factor lookups.
                        If _columnCount < _parameters.mincount(CurrentIndex) Then _parameters.mincount(CurrentIndex) = _columnCount
                    End If
                    If _columnCount > _parameters.MaxCount Then _parameters.MaxCount = _columnCount

                    '-------------------------------------------------------------------
                    '     GET THE MAXIMUM COUNT FOR EACH SEGMENT. 
                    '-------------------------------------------------------------------
                    '
                    If CurrentIndex > 0 AndAlso _columnCount > _outlierIndices(CurrentIndex) Then _outlierIndices(CurrentIndex) = _columnCount
                    '
                    If CurrentIndex > 0 Then _columnSelection(CurrentIndex) = _columnSelection(CurrentIndex) + 1
                    '
                    If _columnCount > 1 Then
                        ' _columnSelection counts every row in the segment, while _rowSelection
                        ' counts only rows with two or more values, the ones that can yield a
                        ' standard deviation.
                        If CurrentIndex > 0 Then _rowSelection(CurrentIndex) = _rowSelection(CurrentIndex) + 1
                        ' _gridLineCount is a first-value flag: SsTotalCount and _yValues rise for
                        ' each value after the first. A row of 4 values therefore adds 3, its
                        ' degrees of freedom.
                        _gridLineCount = 0
                        XbarTypeArray(_index).SD = 0
                        '        Sum the squared deviations of the values.
                        For _panelIndex = 1 To _parameters.NumVars
                            '
                            If Not _cellFlags(_panelIndex) Then
                                '           GET SUM OF SQUARES. Note that the mean was calculated above.
                                _tickValue = _binCounts(_panelIndex) - _nullMean
                                ' This is the squared deviation from the row mean just computed.
                                ' The same square goes to SSTotal, the segment's _xValues and SD.
                                _tickValue = _tickValue * _tickValue
                                '
                                XbarTypeArray(_index).SSTotal = XbarTypeArray(_index).SSTotal + _tickValue
                                '             pickup segment mean sums of squares
                                If CurrentIndex > 0 Then _xValues(CurrentIndex) = _xValues(CurrentIndex) + _tickValue
                                XbarTypeArray(_index).SD = XbarTypeArray(_index).SD + _tickValue
                                If _gridLineCount = 1 Then
                                    XbarTypeArray(_index).SsTotalCount = XbarTypeArray(_index).SsTotalCount + 1
                                    If CurrentIndex > 0 Then _yValues(CurrentIndex) = _yValues(CurrentIndex) + 1
                                End If
                                _gridLineCount = 1
                            End If
                        Next _panelIndex
                        If XbarTypeArray(_index).SD > 0 Then
                            ' SD becomes the sample standard deviation; values 2, 4, 6 give mean
                            ' 4, squared deviations summing to 8, and SD = sqrt(8 / 2) = 2. A row
                            ' of equal values keeps SD 0 and skips this block, yet has already
                            ' added to _xValues and _yValues.
                            XbarTypeArray(_index).SD = Math.Sqrt(XbarTypeArray(_index).SD / CDbl(_columnCount - 1))
                            ' SD squared times (n - 1) gives back the sum of squares. _zValues and
                            ' _predictedValues thus build a pooled sum of squares and degrees of
                            ' freedom over rows with SD above 0.
                            If CurrentIndex > 0 Then _zValues(CurrentIndex) = _zValues(CurrentIndex) + XbarTypeArray(_index).SD * XbarTypeArray(_index).SD * CDbl(_columnCount - 1)
                            If CurrentIndex > 0 Then _predictedValues(CurrentIndex) = _predictedValues(CurrentIndex) + CDbl(_columnCount - 1)
                            '
                            Call SpecialFunctions.AdjustLimit(XbarTypeArray(_index).SD, _logLikelihood, _gradientValue)
                            '
                            If CurrentIndex > 0 Then _tickPositions(CurrentIndex) = _tickPositions(CurrentIndex) + XbarTypeArray(_index).SD
                        End If
                    Else
                        ' with a single value only variable 1 is needed
                        If Not _cellFlags(1) Then
                            ' Single-value rows feed a count, sum and sum of squares for the
                            ' individuals estimate. Only a value in variable 1 is counted, so a
                            ' row whose one value sits in another variable adds nothing here.
                            If CurrentIndex > 0 Then
                                _meanVector(CurrentIndex) = _meanVector(CurrentIndex) + 1
                                _weightVector(CurrentIndex) = _weightVector(CurrentIndex) + _binCounts(1)
                                _stdVector(CurrentIndex) = _stdVector(CurrentIndex) + _binCounts(1) * _binCounts(1)
                            End If
                        End If
                    End If
                End If
            Next i
        Else
            '
            ReDim _dataRecords(_decimalDigits)
            '
            _parameters.obscount = 0
            ' Sheet rows are addressed by their own row number, so the array is sized to Last and
            ' later trimmed to obscount.
            ReDim _
              XbarTypeArray(_parameters.Last),
              _rowLabels(_parameters.Last),
              _columnLabels(_parameters.Last)

            ' Only rows in the First..Last span settled at the top are read, and each must pass
            ' both CanShowRow and IsRowIncluded.
            For CurrentRow = _parameters.First To _parameters.Last
                If CurrentRow Mod 1000 = 0 Then
                    Call ChartHelpers.PollForCancel()
                    StyleMapper.AppendLine(_panel.RichTextBox_Notes, StringTable.ReadString(570508) & CStr(CurrentRow))
                End If
                If FilterEvaluator.CanShowRow(CurrentRow, True) Then
                    IsValidSample = IsRowIncluded(CurrentRow)
                    If IsValidSample Then
                        '     GET VARIABLES FROM SPECIFIED COLUMNS
                        Call _
                          ProcDataHelpers.LoadRowValuesOrBlank(CurrentRow, _labelIndex, _valueLevels, _dataRecords, _lineSpacing)
                        ' The label and point-label entries of _valueLevels, found here at
                        ' _retryCount and _timeoutSeconds, are taken off the missing count.
                        If _lineSpacing <> 0 Then
                            If _parameters.LabelVar > 0 Then
                                If _valueLevels(_retryCount).IsMissing Then _lineSpacing = _lineSpacing - 1
                            End If
                            If _parameters.PointLabelVar > 0 Then
                                If _valueLevels(_timeoutSeconds).IsMissing Then _lineSpacing = _lineSpacing - 1
                            End If
                        End If

                        ' Unlike the table branch, the threshold here is NumVars; a row is dropped
                        ' only when its missing count reaches it.
                        If _lineSpacing < _parameters.NumVars Then
                            _parameters.obscount = _parameters.obscount + 1

                            _index = _parameters.obscount
                            XbarTypeArray(_parameters.obscount).Row = CurrentRow
                            XbarTypeArray(_parameters.obscount).Segment = -1

                            For _panelIndex = 1 To _parameters.CalcRows.NumSegments
                                If _parameters.CalcRows.rFirst(_panelIndex) <= CurrentRow Then
                                    If CurrentRow <= _parameters.CalcRows.RLast(_panelIndex) Then
                                        XbarTypeArray(_parameters.obscount).Segment = _panelIndex
                                    Else
                                        XbarTypeArray(_parameters.obscount).Segment = -_panelIndex
                                    End If
                                End If
                            Next _panelIndex
                            CurrentIndex = XbarTypeArray(_parameters.obscount).Segment
                            XbarTypeArray(_parameters.obscount).Missing = _lineSpacing
                            If _parameters.LabelVar > 0 Then
                                ' Labels come from _dataRecords at the LabelVar and PointLabelVar
                                ' positions, with the same row-number and empty-string fallbacks
                                ' as the table branch.
                                _reportTitle = CStr(_dataRecords(_parameters.LabelVar))
                                If _reportTitle > "" Then
                                    _rowLabels(_parameters.obscount) = ProcDataHelpers.FormatValue(_reportTitle, _labelVarFactors(1))
                                Else
                                    _rowLabels(_parameters.obscount) = _
                                     Format(CurrentRow)
                                End If
                            Else
                                _rowLabels(_parameters.obscount) = _
                                 Format(CurrentRow)
                            End If
                            If _parameters.PointLabelVar > 0 Then
                                _reportTitle = CStr(_dataRecords(_parameters.PointLabelVar))
                                If _reportTitle > "" Then
                                    _columnLabels(_parameters.obscount) = ProcDataHelpers.FormatValue(_reportTitle, _pointLabelVarFactors(1))
                                Else
                                    _columnLabels(_parameters.obscount) = ""
                                End If
                            Else
                                _columnLabels(_parameters.obscount) = ""
                            End If
                            '
                            '           count the values and average them to obtain the
                            '           subgroup mean. initialize some variables
                            _columnCount = 0
                            _nullMean = 0
                            _varianceRatio = 1.7E+308
                            _averageRunLength = -1.7E+308
                            ReDim Preserve XbarTypeArray(_index).RawData(_parameters.NumVars)

                            For _panelIndex = 1 To _parameters.NumVars
                                If Not _valueLevels(_panelIndex).IsMissing Then
                                    ' Each value is fetched from _dataRecords through its VarNo
                                    ' but stored in _binCounts at loop position _panelIndex, which
                                    ' is the position the sum-of-squares loop reads.
                                    _alphaLevel = CDbl(_dataRecords(_valueLevels(_panelIndex).VarNo))
                                    _binCounts(_panelIndex) = _alphaLevel
                                    Call SpecialFunctions.AdjustLimit(_alphaLevel, _maxValue, _minValue)
                                    Call SpecialFunctions.AdjustLimit(_alphaLevel, _varianceRatio, _averageRunLength)
                                    _nullMean = _nullMean + _binCounts(_panelIndex)
                                    _columnCount = _columnCount + 1
                                    '
                                    XbarTypeArray(_index).RawData(_columnCount) = _alphaLevel
                                End If
                            Next _panelIndex
                            XbarTypeArray(_index).NumRawData = _columnCount
                            ReDim Preserve _
                              XbarTypeArray(_index).RawData(_columnCount)
                            XbarTypeArray(_index).Range = _averageRunLength - _varianceRatio
                            ' 
                            '           get the sum of the ranges, the counts, the mins and max,
                            '           and the segment means.
                            If CurrentIndex > 0 Then
                                '
                                _parameters.Count(CurrentIndex) = _parameters.Count(CurrentIndex) + 1
                                ' From here on, the statistics mirror the table branch, with
                                ' _valueLevels(...).IsMissing in place of _cellFlags.
                                _cellCounts(CurrentIndex) = _cellCounts(CurrentIndex) + _columnCount
                                _meanTable(CurrentIndex, 1) = _meanTable(CurrentIndex, 1) + _nullMean
                                _coefficientValues(CurrentIndex) = _coefficientValues(CurrentIndex) + XbarTypeArray(_index).Range
                            End If
                            XbarTypeArray(_index).Count = _columnCount
                            _nullMean = _nullMean / _columnCount
                            XbarTypeArray(_index).xbar = _nullMean
                            If _parameters.ShowMA = 1 Then
                                XbarTypeArray(_index).Ewmaxbar = -1.7E+308
                                XbarTypeArray(_index).ExLimits.Upper = -1.7E+308
                                XbarTypeArray(_index).ExLimits.Lower = -1.7E+308
                            End If

                            If _parameters.ShowEwmaXbar = 1 Then
                                XbarTypeArray(_index).Ewmaxbar = -1.7E+308
                                XbarTypeArray(_index).ExLimits.Upper = -1.7E+308
                                XbarTypeArray(_index).ExLimits.Lower = -1.7E+308
                            End If

                            If _parameters.ShowEwmaR = 1 Then
                                XbarTypeArray(_index).EwmaRbar = -1.7E+308
                                XbarTypeArray(_index).ErLimits.Upper = -1.7E+308
                                XbarTypeArray(_index).ErLimits.Lower = -1.7E+308
                            End If
                            Call _
                              SpecialFunctions.AdjustLimit(XbarTypeArray(_index).Range, MinLowerLimit, MaxUpperLimit)
                            Call _
                              SpecialFunctions.AdjustLimit(XbarTypeArray(_index).xbar, _standardError, _altMean)

                            '           get the minimum and maximum count for each segment.
                            If _columnCount > 0 And CurrentIndex > 0 Then
                                If _columnCount < _parameters.mincount(CurrentIndex) Then _parameters.mincount(CurrentIndex) = _columnCount
                            End If
                            If _columnCount > _parameters.MaxCount Then _parameters.MaxCount = _columnCount
                            If CurrentIndex > 0 AndAlso _columnCount > _outlierIndices(CurrentIndex) Then _outlierIndices(CurrentIndex) = _columnCount
                            If CurrentIndex > 0 Then _columnSelection(CurrentIndex) = _columnSelection(CurrentIndex) + 1
                            If _columnCount > 1 Then
                                If CurrentIndex > 0 Then _rowSelection(CurrentIndex) = _rowSelection(CurrentIndex) + 1
                                _gridLineCount = 0
                                XbarTypeArray(_index).SD = 0
                                '        Sum the squared deviations of the values.
                                For _panelIndex = 1 To _parameters.NumVars
                                    If Not _valueLevels(_panelIndex).IsMissing Then

                                        _tickValue = _binCounts(_panelIndex) - _nullMean
                                        _tickValue = _tickValue * _tickValue
                                        '
                                        XbarTypeArray(_index).SSTotal = XbarTypeArray(_index).SSTotal + _tickValue
                                        '             pickup segment mean sums of squares
                                        If CurrentIndex > 0 Then _xValues(CurrentIndex) = _xValues(CurrentIndex) + _tickValue
                                        XbarTypeArray(_index).SD = XbarTypeArray(_index).SD + _tickValue
                                        If _gridLineCount = 1 Then
                                            XbarTypeArray(_index).SsTotalCount = XbarTypeArray(_index).SsTotalCount + 1
                                            If CurrentIndex > 0 Then _yValues(CurrentIndex) = _yValues(CurrentIndex) + 1
                                        End If
                                        _gridLineCount = 1
                                    End If
                                Next _panelIndex
                                If XbarTypeArray(_index).SD > 0 Then
                                    XbarTypeArray(_index).SD = Math.Sqrt(XbarTypeArray(_index).SD / CDbl(_columnCount - 1))
                                    If CurrentIndex > 0 Then _zValues(CurrentIndex) = _zValues(CurrentIndex) + XbarTypeArray(_index).SD * XbarTypeArray(_index).SD * CDbl(_columnCount - 1)
                                    If CurrentIndex > 0 Then _predictedValues(CurrentIndex) = _predictedValues(CurrentIndex) + CDbl(_columnCount - 1)

                                    Call SpecialFunctions.AdjustLimit(XbarTypeArray(_index).SD, _logLikelihood, _gradientValue)

                                    If CurrentIndex > 0 Then _tickPositions(CurrentIndex) = _tickPositions(CurrentIndex) + XbarTypeArray(_index).SD
                                End If
                            Else
                                ' with a single value only variable 1 is needed
                                If Not _valueLevels(1).IsMissing Then
                                    If CurrentIndex > 0 Then
                                        _meanVector(CurrentIndex) = _meanVector(CurrentIndex) + 1
                                        _weightVector(CurrentIndex) = _weightVector(CurrentIndex) + _binCounts(1)
                                        _stdVector(CurrentIndex) = _stdVector(CurrentIndex) + _binCounts(1) * _binCounts(1)
                                    End If
                                End If
                            End If
                        End If
                    End If
                End If
            Next CurrentRow
            ' This runs when every kept row has one value, the calc method is 1 or 3 and rows
            ' exist before First. The value of row First - 1 is then read so the first observation
            ' can get a moving range against it; a missing value there gives the -1.7E+308 marker
            ' instead.
            If _parameters.MaxCount = 1 AndAlso (_parameters.CalcRows.Method = 1 Or _parameters.CalcRows.Method = 3) AndAlso _parameters.First > 1 Then
                ' _recordLabels is a separate buffer, so loading the earlier row leaves
                ' _dataRecords untouched.
                ReDim _recordLabels(1)
                Call _
                  ProcDataHelpers.LoadRowValuesOrBlank(_parameters.First - 1, _labelIndex, _valueLevels, _recordLabels, _lineSpacing)
                If Not _valueLevels(1).IsMissing Then
                    _shiftValue = CDbl(_recordLabels(_valueLevels(1).VarNo))
                Else
                    _shiftValue = -1.7E+308
                End If
            End If
        End If

        ' For each segment, _columnOrder ends at the lowest kept row number and _rowOrder at the
        ' highest, starting from Last and 0. Abs counts rows past a segment's end toward it and
        ' turns the default -1 into segment 1. For example, kept rows 20, 22 and 31 tagged 2, 2
        ' and -2 give 20 and 31 for segment 2.
        If _sectionStep <> 0 Then
            ReDim _columnOrder(LastSubgroupIndex)
            For CurrentIndex = 1 To LastSubgroupIndex
                _columnOrder(CurrentIndex) = _parameters.Last
            Next CurrentIndex
            ReDim _rowOrder(LastSubgroupIndex)
            For _index = 1 To _parameters.obscount
                CurrentIndex = Math.Abs(XbarTypeArray(_index).Segment)
                If CurrentIndex > 0 Then
                    CurrentRow = XbarTypeArray(_index).Row
                    If CurrentRow > _rowOrder(CurrentIndex) Then _rowOrder(CurrentIndex) = CurrentRow
                    If CurrentRow < _columnOrder(CurrentIndex) Then _columnOrder(CurrentIndex) = CurrentRow
                End If
            Next _index
        End If
        ChartHelpers.PollForCancel()
        ' 
        If _parameters.MaxCount <= 0 _
              Or _parameters.obscount < 1 Then
            ' Stops here with message 117 when no observation was kept or none had a value.
            _errorMessage = _messages(117)
            Exit Sub
        End If
        ' Cuts the observation array down to the rows actually kept.
        ReDim Preserve XbarTypeArray(_parameters.obscount)

        For CurrentIndex = 1 To LastSubgroupIndex
            '
            If _parameters.MaxCount > 1 Then
                ' These four factors depend only on MaxCount, with 2 used when MaxCount is 1, so
                ' every segment receives the same values.
                PrimaryStdErr = DistributionFunctions.CriticalValueLookup(_parameters.MaxCount, DfTable)
                _d3Factor = DistributionFunctions.ApproximateCriticalValue(_parameters.MaxCount, CountMeans)
                UpperSigmaSum = DistributionFunctions.GammaRatioScale(_parameters.MaxCount)
                _parameters.MeanFactorF1 = DistributionFunctions.SqrtOneMinusSquare(_parameters.MaxCount, UpperSigmaSum)
            Else
                PrimaryStdErr = DistributionFunctions.CriticalValueLookup(2, DfTable)
                _d3Factor = DistributionFunctions.ApproximateCriticalValue(2, CountMeans)
                UpperSigmaSum = DistributionFunctions.GammaRatioScale(2)
                _parameters.MeanFactorF1 = DistributionFunctions.SqrtOneMinusSquare(2, UpperSigmaSum)
            End If
            '   		POOL THE VARIANCE AND ESTIMATE SIGMA 

            If _yValues(CurrentIndex) > 1.0# Then
                ' With more than one degree of freedom, the pooled variance is the summed squares
                ' over the summed degrees of freedom. Two rows of 3 values with sums of squares 8
                ' and 4 give 12 / 4 = 3, and in mode 1 column 1 of _inverseMatrix gets sqrt(12 /
                ' 4), about 1.73, from the rows with SD above 0.
                _standardizedResiduals(CurrentIndex) = _xValues(CurrentIndex) / _yValues(CurrentIndex)
                '
                If _reportMode = 1 AndAlso _predictedValues(CurrentIndex) > 0.0# Then
                    '
                    _inverseMatrix(CurrentIndex, 1) = Math.Sqrt(_zValues(CurrentIndex) / _predictedValues(CurrentIndex))
                End If
            Else
                '
                _standardizedResiduals(CurrentIndex) = 0.0#
                ' Without enough degrees of freedom both values are zeroed, including
                ' _inverseMatrix outside mode 1.
                _inverseMatrix(CurrentIndex, 1) = 0.0#
            End If
            '
            If _parameters.MaxCount = 1 Then
                ' MaxCount 1 means individual values, so the range chart is switched off and
                ' moving ranges replace row ranges. This block runs once per segment, each time
                ' over all observations, and yields the same ranges each time.
                _parameters.RangeChart = 0
                StyleMapper.AppendLine(_panel.RichTextBox_Notes, _messages(133))
                _flagCount = 0
                _meanB = 0
                If _parameters.CalcRows.Method = 1 Or _parameters.CalcRows.Method = 3 Then
                    If _parameters.First > 1 Then
                        ' The starting previous value is row First - 1, read after the data loop,
                        ' and only for calc methods 1 or 3; otherwise the first observation gets
                        ' no moving range.
                        _upperLimit = _shiftValue
                    Else
                        _upperLimit = -1.7E+308
                    End If
                Else
                    _upperLimit = -1.7E+308
                End If
                For _index = 1 To _parameters.obscount
                    If _index Mod 1000 = 0 Then
                        Call ChartHelpers.PollForCancel()
                        StyleMapper.AppendLine(_panel.RichTextBox_Notes, StringTable.ReadString(570508) & CStr(_index))
                    End If
                    _meanDifference = XbarTypeArray(_index).xbar
                    ' Worked example: means 10, 13, 11 with no prior value give the ranges marker,
                    ' 3 and 2. _flagCount is then 2, _meanB is 5 and the average moving range is
                    ' 2.5.
                    If _upperLimit <> -1.7E+308 And _meanDifference <> -1.7E+308 Then
                        _flagCount = _flagCount + 1
                        '             	CALCULATE MOVING RANGES
                        XbarTypeArray(_index).Range = Math.Abs(_upperLimit - _meanDifference)
                        Call SpecialFunctions.AdjustLimit(XbarTypeArray(_index).Range, MinLowerLimit, MaxUpperLimit)
                        _meanB = _meanB + XbarTypeArray(_index).Range
                    Else
                        XbarTypeArray(_index).Range = -1.7E+308
                    End If
                    ' The previous value moves only past valid means, so a marked observation is
                    ' bridged rather than breaking the sequence.
                    If _meanDifference <> -1.7E+308 Then _upperLimit = _meanDifference
                    '
                Next _index
                ChartHelpers.PollForCancel()
                ' With no moving range at all, the average is 0.
                If _flagCount > 0 Then
                    _cutoffValue = _meanB / _flagCount
                Else
                    _cutoffValue = 0.0#
                End If
            End If

            If _cellCounts(CurrentIndex) > 0 Then
                ' The segment mean divides the sum of values by the number of values, so rows are
                ' weighted by their size. For example, sums of 12 over 3 values and 10 over 2 give
                ' 22 / 5 = 4.4, which is copied to columns 1 to 3.
                _contrastMatrix(CurrentIndex, 1) = _meanTable(CurrentIndex, 1) / _cellCounts(CurrentIndex)
                _contrastMatrix(CurrentIndex, 2) = _contrastMatrix(CurrentIndex, 1)
                _contrastMatrix(CurrentIndex, 3) = _contrastMatrix(CurrentIndex, 1)
            End If


            If _parameters.Count(CurrentIndex) > 0 Then
                If _parameters.MaxCount > 1 Then
                    '		CALCULATE MEAN OF RANGES
                    '		FOR NON-MISSING XBAR'S
                    _correlationMatrix(CurrentIndex, 2) = _coefficientValues(CurrentIndex) / _parameters.Count(CurrentIndex)
                    ' For subgroups, columns 1 to 3 of _correlationMatrix hold the mean row range.
                    ' Columns 2 and 3 of _projectionMatrix hold the summed row SD divided by the
                    ' segment's row count, and column 1 takes the pooled value from
                    ' _inverseMatrix.
                    _correlationMatrix(CurrentIndex, 3) = _correlationMatrix(CurrentIndex, 2)
                    _correlationMatrix(CurrentIndex, 1) = _correlationMatrix(CurrentIndex, 2)
                    '		MEAN OF THE SUBGROUP STANDARD DEVIATIONS
                    _projectionMatrix(CurrentIndex, 3) = _tickPositions(CurrentIndex) / _parameters.Count(CurrentIndex)
                    _projectionMatrix(CurrentIndex, 2) = _projectionMatrix(CurrentIndex, 3)
                    _projectionMatrix(CurrentIndex, 1) = _inverseMatrix(CurrentIndex, 1)
                Else
                    ' For individuals, every range column takes the average moving range and the
                    ' SD-based columns are 0.
                    _correlationMatrix(CurrentIndex, 2) = _cutoffValue
                    _correlationMatrix(CurrentIndex, 3) = _cutoffValue
                    _correlationMatrix(CurrentIndex, 1) = _cutoffValue
                    _projectionMatrix(CurrentIndex, 3) = 0.0#
                    _projectionMatrix(CurrentIndex, 2) = 0.0#
                    If _meanVector(CurrentIndex) > 1.0# Then
                        _weightVector(CurrentIndex) = _weightVector(CurrentIndex) / _meanVector(CurrentIndex)
                        ' This is the sample variance from running sums, (sum of squares - n *
                        ' mean^2) / (n - 1), floored at 0. Values 2, 4, 6 give (56 - 48) / 2 = 4
                        ' and SD 2; at least two values are required.
                        _projectionMatrix(CurrentIndex, 1) = (_stdVector(CurrentIndex) - _weightVector(CurrentIndex) * _weightVector(CurrentIndex) * _meanVector(CurrentIndex)) / (_meanVector(CurrentIndex) - 1.0#)
                        '         MAKE SURE THE VARIANCE IS NOT LESS THAN 0.0
                        If _projectionMatrix(CurrentIndex, 1) < 0.0# Then _projectionMatrix(CurrentIndex, 1) = 0.0#
                        _projectionMatrix(CurrentIndex, 1) = Math.Sqrt(_projectionMatrix(CurrentIndex, 1))
                        _axisMinX = DistributionFunctions.GammaRatioScale(_meanVector(CurrentIndex))
                        ' Column 1 sigma for individuals is that SD divided by GammaRatioScale of
                        ' the value count.
                        _inverseMatrix(CurrentIndex, 1) = _projectionMatrix(CurrentIndex, 1) / _axisMinX
                    End If
                End If
            End If

            '      SET PARAMETERS FOR INSPECTING Xbar CHART LIMITS

            Select Case _sampleRunCount
                ' ColumnIndex picks which sigma column is copied into column 0 after this loop.
                ' Case 0 uses 2 (from the mean range) or 3 (from the mean SD), case 1 uses 1
                ' (pooled) and cases 2 and 3 use 0 (fixed); any other _sampleRunCount keeps the
                ' earlier value.
                Case 0
                    If _parameters.RangeChart = 0 Then
                        ColumnIndex = 2
                    Else
                        ColumnIndex = 3
                    End If
                Case 1
                    ColumnIndex = 1
                Case 2, 3
                    ColumnIndex = 0
            End Select

            ' The factors are kept in fields for use after the loop.
            RangeLowBound = UpperSigmaSum
            _parameters.MeanFactorD3 = _d3Factor
            SubgroupMean = PrimaryStdErr
            If _reportMode = 1 Then

                ' Column 0 sigma is 0 when _maxIterations is 0 and the single FixedSigma when
                ' StageType is 0. Otherwise it is a per-segment _errorValues entry, and segments
                ' past _endRow reuse the entry at _endRow.
                If _maxIterations = 0 Then
                    _inverseMatrix(CurrentIndex, 0) = 0.0#
                ElseIf _parameters.StageType = 0 Then
                    _inverseMatrix(CurrentIndex, 0) = _parameters.FixedSigma
                ElseIf CurrentIndex <= _endRow Then
                    _inverseMatrix(CurrentIndex, 0) = _errorValues(CurrentIndex)
                Else
                    _inverseMatrix(CurrentIndex, 0) = _errorValues(_endRow)
                End If

            End If
            ' Column 0 range and SD values are built from the column 0 sigma with the same factors
            ' used below to turn observed values into sigma. A sigma of 2 with SubgroupMean 2.1,
            ' for example, gives 4.2.
            _correlationMatrix(CurrentIndex, 0) = _inverseMatrix(CurrentIndex, 0) * SubgroupMean
            If _endColumn = 1 Then
                ' When _endColumn is 1, column 0 of _projectionMatrix holds the unscaled sigma.
                _projectionMatrix(CurrentIndex, 0) = _inverseMatrix(CurrentIndex, 0)
            Else
                _projectionMatrix(CurrentIndex, 0) = _inverseMatrix(CurrentIndex, 0) * RangeLowBound
            End If
            If _reportMode = 1 Then

                ' The column 0 mean follows the same pattern as the sigma. It is 0 when
                ' FixedMeanInt is 0 and fixedxbar when StageType is 0; otherwise it is the
                ' per-segment _fitValues entry, with segments past _startRow reusing the entry at
                ' _startRow.
                If _parameters.FixedMeanInt = 0 Then
                    _contrastMatrix(CurrentIndex, 0) = 0.0#
                ElseIf _parameters.StageType = 0 Then
                    _contrastMatrix(CurrentIndex, 0) = _parameters.fixedxbar
                ElseIf CurrentIndex <= _startRow Then
                    _contrastMatrix(CurrentIndex, 0) = _fitValues(CurrentIndex)
                Else
                    _contrastMatrix(CurrentIndex, 0) = _fitValues(_startRow)
                End If

            End If
            ChartHelpers.PollForCancel()
            '		TRANSFER THE sigma's AND THE MEANS TO ANOTHER
            '		ARRAY BECAUSE WE WILL USE THE ORIGINAL VALUES LATER 
            '		AND THEY WOULD BE OVER WRITTEN
            ScaleFactors(CurrentIndex, 0) = _inverseMatrix(CurrentIndex, 0)
            ' Column 0 is copied before columns 1 to 3 are turned into sigmas below.
            CenterFactors(CurrentIndex, 0) = _correlationMatrix(CurrentIndex, 0)
            CenterFactorsAlt(CurrentIndex, 0) = _projectionMatrix(CurrentIndex, 0)
            _meanTable(CurrentIndex, 0) = _contrastMatrix(CurrentIndex, 0)

            ' These are the sigma estimates: mean range over SubgroupMean and mean SD over
            ' RangeLowBound. A mean range of 4.2 with SubgroupMean 2.1, for example, gives 2.
            _inverseMatrix(CurrentIndex, 2) = _correlationMatrix(CurrentIndex, 2) / SubgroupMean
            _inverseMatrix(CurrentIndex, 3) = _projectionMatrix(CurrentIndex, 3) / RangeLowBound
            ' For subgroups, column 1 is reset to the column 1 value of _projectionMatrix; for
            ' individuals it keeps the value from the moving-SD step.
            If _parameters.MaxCount > 1 Then _inverseMatrix(CurrentIndex, 1) = _projectionMatrix(CurrentIndex, 1)
            For _panelIndex = 1 To 3
                ScaleFactors(CurrentIndex, _panelIndex) = _inverseMatrix(CurrentIndex, _panelIndex)
                CenterFactorsAlt(CurrentIndex, _panelIndex) = _projectionMatrix(CurrentIndex, _panelIndex)
                _meanTable(CurrentIndex, _panelIndex) = _contrastMatrix(CurrentIndex, _panelIndex)
                CenterFactors(CurrentIndex, _panelIndex) = _correlationMatrix(CurrentIndex, _panelIndex)
            Next _panelIndex
        Next CurrentIndex
        '------------------------------------------------------------
        If _reportMode = 1 Then
            ' In mode 1, column 0 of the working sigma takes the column chosen by ColumnIndex. The
            ' working mean takes the data mean unless a fixed mean is set. ScaleFactors and
            ' _meanTable keep the values from before this choice.
            For CurrentIndex = 1 To LastSubgroupIndex
                _inverseMatrix(CurrentIndex, 0) = ScaleFactors(CurrentIndex, ColumnIndex)
                If _parameters.FixedMeanInt = 0 Then
                    _contrastMatrix(CurrentIndex, 0) = _meanTable(CurrentIndex, 1)
                Else
                    _contrastMatrix(CurrentIndex, 0) = _meanTable(CurrentIndex, 0)
                End If
            Next CurrentIndex
        End If
        '------------------------------------------------------------

        If _reportMode = 2 Then
            ' Mode 2 appends a marker holding the last observation index each time the segment
            ' changes; segments 1, 1, 2, 2, -2 produce markers with 2 and 4. Because k starts at
            ' 1, a first observation outside segment 1 adds a marker with 0.
            If LastSubgroupIndex > 1 Then
                k = 1

                For j = 1 To _parameters.obscount
                    If XbarTypeArray(j).Segment <> k Then
                        priorObs = j - 1
                        _exportFormat = _exportFormat & StringTable.ReadString(50523) & priorObs.ToString & GlobalSettings.PrinterName & StringTable.ReadString(20641)
                        k = XbarTypeArray(j).Segment
                    End If

                Next j
            Else
                ' With several segments _exportFormat is appended to rather than reset; with one
                ' segment it is cleared here.
                _exportFormat = ""
            End If
        End If
        '
        '		Initialize min and max values for moving average chart.
        _parameters.MAmin = 1.7E+308
        ' The moving-average and EWMA extremes are seeded at opposite ends, like the pairs above,
        ' before the limit routines run.
        _parameters.MAmax = -1.7E+308
        _parameters.xewmamin = 1.7E+308
        _parameters.xewmamax = -1.7E+308
        _parameters.REWMAmin = 1.7E+308
        _parameters.REWMAmax = -1.7E+308
        _rulerCount = 1

        '
        '-------------------------------------------------------------------
        _parameters.ChartType = 1
        ' Order matters here. ChartType is set to 1 before CalculateXbarLimits and the first
        ' CountRunExceptions, then to 0 before ComputeControlLimits and the second, so each
        ' CountRunExceptions call sees a different ChartType. CalculateLimits runs last.
        Call CalculateXbarLimits()
        Call CountRunExceptions()
        _parameters.ChartType = 0
        Call ComputeControlLimits()

        Call CountRunExceptions()
        '
        Call CalculateLimits()
    End Sub

End Class
End Namespace
