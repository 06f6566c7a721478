' Turns the selected rows into one subgroup record per observation for a control chart, plus
' running totals for each segment, then derives center and sigma estimates and runs the limit and
' capability routines. The row span is the union of CalcRows and ChartRows, and every per-segment
' array is sized by CalcRows.NumSegments before any data is read. Rows come either from the
' _cellValues table (InputType 0) or from data rows First to Last that pass the display filter and
' IsRowIncluded. Each accepted row becomes one _segments entry with its values, mean, range, SD
' and labels, and adds to the sums of the segment that holds it. A second pass turns those sums
' into averages and sigma estimates stored by column, then calls the limit, run-count, capability
' and CUSUM routines in a fixed order, while failures set _errorMessage and return early.
Namespace Reporting

Partial Friend NotInheritable Class ControlChartBuilder3
#Region " BuildChartData Method "

   ''' <summary>
   ''' Reads _chartParams, _messages, _panel and the row or cell tables. On success _segments holds
   ''' entries 1 to _chartParams.obscount and the per-segment grids are filled; otherwise
   ''' _errorMessage is the only sign of why it stopped early.
   ''' </summary>
   Private Sub BuildChartData()

      ' Both row sets go through SetRowRange with the same RowStop before their First and Last are
      ' read, so the span below reflects that call.
      ControlChartRules.SetRowRange(_chartParams.RowStop, _chartParams.CalcRows)
      ControlChartRules.SetRowRange(_chartParams.RowStop, _chartParams.ChartRows)

      ' First and Last become the union of both spans, taking the smaller First and the larger
      ' Last. Example: CalcRows 5 to 40 and ChartRows 1 to 30 give First 1 and Last 40.
      _chartParams.First = _chartParams.CalcRows.First
      _chartParams.Last = _chartParams.CalcRows.Last

      If ((_chartParams.ChartRows.Last > _chartParams.Last)) Then
         _chartParams.Last = _chartParams.ChartRows.Last
      End If

      If ((_chartParams.ChartRows.First < _chartParams.First)) Then
         _chartParams.First = _chartParams.ChartRows.First
      End If

      ' A one-row span, or one where Last falls below First, stops here with message 116 before
      ' any array is sized.
      If ((_chartParams.Last <= _chartParams.First)) Then
         _errorMessage = _messages(116)
         Exit Sub
      End If

      ' For InputType 0, NumVars is set equal to SubgroupSize so the value loops and _stageWeights
      ' below cover every subgroup column; this has to happen before _stageWeights is sized.
      If ((_chartParams.InputType = 0)) Then

         Call FillXbarArraysAll()
         Call SetUpSigmas()

         _chartParams.NumVars = _chartParams.SubgroupSize
      End If

      ' Segment numbers run from 1 to this count. Every accumulator below is indexed by segment
      ' number, and element 0 is left out of the per-segment sums.
      _degreesOfFreedom = _chartParams.CalcRows.NumSegments ' Need to redim arrays with this

      ' ReDim without Preserve clears each array, so every per-segment sum starts from zero on
      ' each call.
      ReDim _sampleMeans(_degreesOfFreedom)
      ReDim _sampleCounts(_degreesOfFreedom)
      ReDim _sumOfSquares(_degreesOfFreedom)
      ReDim _indexOrder(_degreesOfFreedom)
      ReDim _subgroupMeans(_degreesOfFreedom)

      ' The second index, 0 to 3, selects an estimate: column 0 holds the fixed or given value and
      ' columns 1 to 3 the values computed from data. In the sigma grid _plotGrid these are the
      ' pooled SD, the average range over _d2Constant and the average SD over _c3Constant.
      ReDim _centerGrid(_degreesOfFreedom, 3)
      ReDim _correlationMatrix(_degreesOfFreedom, 3)
      ReDim _designMatrix(_degreesOfFreedom, 3)

      ReDim _slopeCoefficients(_degreesOfFreedom)

      ReDim _interceptMatrix(_degreesOfFreedom, 3)
      ReDim _hatMatrix(_degreesOfFreedom, 3)
      ReDim _projectionMatrix(_degreesOfFreedom, 3)
      ReDim _scaleFactors(_degreesOfFreedom, 3)
      ReDim _gridWeights(_degreesOfFreedom, 3)

      ReDim _trendValues(_degreesOfFreedom)
      ReDim _xCoordinates(_degreesOfFreedom)
      ReDim _yCoordinates(_degreesOfFreedom)

      ' _plotGrid holds sigma per segment and _leftMatrix the center value; both are allocated
      ' here only when _dimensionCount is 1.
      If ((_dimensionCount = 1)) Then

         ReDim _plotGrid(_degreesOfFreedom, 3)

         ReDim _leftMatrix(_degreesOfFreedom, 3)

      End If

      ReDim _lineCoordinates(_degreesOfFreedom)
      ReDim _zCoordinates(_degreesOfFreedom)

      ReDim _centerLineTable(_degreesOfFreedom, 3)
      ReDim _centerLines(_degreesOfFreedom, 3)

      ReDim _groupSizes(_degreesOfFreedom)
      ReDim _groupOffsets(_degreesOfFreedom)

      ' Holds the current row's values by column position; it is overwritten for each row and read
      ' back in the squared-deviation pass.
      ReDim _stageWeights(_chartParams.NumVars)

      ' Per-segment outputs kept in _chartParams. This method itself fills only mincount and
      ' Count; LimitBins and bincount take a second index 0 to 7, and Freq 0 to 10.
      ReDim _chartParams.mincount(_degreesOfFreedom)
      ReDim _chartParams.XCenter(_degreesOfFreedom)
      ReDim _chartParams.XSigma(_degreesOfFreedom)
      ReDim _chartParams.arbar(_degreesOfFreedom)
      ReDim _chartParams.axbar(_degreesOfFreedom)
      ReDim _chartParams.brbar(_degreesOfFreedom)
      ReDim _chartParams.ScaledXBarHigh(_degreesOfFreedom)
      ReDim _chartParams.rcenter(_degreesOfFreedom)
      ReDim _chartParams.rsigma(_degreesOfFreedom)
      ReDim _chartParams.Mean(_degreesOfFreedom)
      ReDim _chartParams.Sigma(_degreesOfFreedom)
      ReDim _chartParams.capcount(_degreesOfFreedom)
      ReDim _chartParams.cl3Lower(_degreesOfFreedom)
      ReDim _chartParams.cl3upper(_degreesOfFreedom)
      ReDim _chartParams.cl4lower(_degreesOfFreedom)
      ReDim _chartParams.cl4upper(_degreesOfFreedom)
      ReDim _chartParams.PrcntUs(_degreesOfFreedom)
      ReDim _chartParams.PrcntLs(_degreesOfFreedom)
      ReDim _chartParams.LimitBins(_degreesOfFreedom, 7)
      ReDim _chartParams.bincount(_degreesOfFreedom, 7)
      ReDim _chartParams.CpkFirst(_degreesOfFreedom)
      ReDim _chartParams.CpkSecond(_degreesOfFreedom)
      ReDim _chartParams.cpk(_degreesOfFreedom)
      ReDim _chartParams.CapabilityCp(_degreesOfFreedom)
      ReDim _chartParams.ztarget(_degreesOfFreedom)
      ReDim _chartParams.zlower(_degreesOfFreedom)
      ReDim _chartParams.zupper(_degreesOfFreedom)
      ReDim _chartParams.cpLower(_degreesOfFreedom)
      ReDim _chartParams.cpUpper(_degreesOfFreedom)
      ReDim _chartParams.cpkLower(_degreesOfFreedom)
      ReDim _chartParams.cpkUpper(_degreesOfFreedom)
      ReDim _chartParams.Freq(_degreesOfFreedom, 10)
      ReDim _chartParams.xbarLow(_degreesOfFreedom)
      ReDim _chartParams.xbarUp(_degreesOfFreedom)
      ReDim _chartParams.sbarLow(_degreesOfFreedom)
      ReDim _chartParams.sbarUp(_degreesOfFreedom)
      ReDim _chartParams.rbarLow(_degreesOfFreedom)
      ReDim _chartParams.rbarUp(_degreesOfFreedom)
      ReDim _chartParams.Count(_degreesOfFreedom)

      ' _markerIndexes ends as the largest value count seen in each segment.
      ReDim _markerIndexes(_degreesOfFreedom)
      ReDim _leftIndexes(_degreesOfFreedom)
      ReDim _rightIndexes(_degreesOfFreedom)

      ' This _lastRow value gives _weightVector elements 0 to 1000.
      _lastRow = 1000
      _missingCount = 0

      ReDim _weightVector(_lastRow)

      ' Each pair starts at opposite extremes near Double.MaxValue and is handed to
      ' SpecialFunctions.AdjustLimit with every subgroup range (_centerLine, _lowerControlLimit),
      ' mean (_adjustedValue, _normalizedValue) and SD (_zScore, _quantileValue).
      _centerLine = 1.7E+308
      _lowerControlLimit = -1.7E+308

      _adjustedValue = _centerLine
      _normalizedValue = _lowerControlLimit

      _zScore = 1.7E+308
      _quantileValue = -1.7E+308

      '- find minimum counts per segment

      For _segmentIndex = 1 To _degreesOfFreedom : _chartParams.mincount(_segmentIndex) = _chartParams.NumVars : Next

      ' MaxCount climbs to the largest number of values in any accepted row, whether inside a
      ' segment or not; staying at 0 means nothing usable was read, which the check after the read
      ' loop treats as an error. mincount was just set to NumVars, so any smaller count lowers it.
      _chartParams.MaxCount = 0

      ' This pair goes to AdjustLimit with every individual value from every row, unlike the
      ' per-row pair that is reset for each subgroup.
      _scaleFactor = -1.7E+308
      _offsetFactor = 1.7E+308

      StyleMapper.AppendLine(_panel.RichTextBox_Notes, _messages(34))

      ' Rows 1 to _qualityLevel of _cellValues are read. Each row yields at most one observation,
      ' so arrays sized by _qualityLevel hold them all, and obscount numbers the accepted rows
      ' from 1.
      If _chartParams.InputType = 0 Then
         ReDim _metadataValues(_chartParams.SubgroupSize)

         _chartParams.obscount = 0

         ReDim _segments(_qualityLevel)

         ReDim _categoryLabels(_qualityLevel)

         ReDim _rowLabels(_qualityLevel)

         For index As Integer = 1 To _qualityLevel

            ' Reallocated for each row so no flag from the previous row survives; a True entry
            ' makes the value loops below skip that column.
            ReDim _enabledFlags(_chartParams.SubgroupSize)

            ' Every 1000th row, the cancel request is polled and a progress line with the row
            ' number is appended.
            If ((index Mod 1000) = 0) Then
               ChartHelpers.PollForCancel()

               StyleMapper.AppendLine(_panel.RichTextBox_Notes, StringTable.ReadString(1018429) & index)

            End If

            ' MarkMissingCells sets the flags and leaves in _firstColumn the count that is
            ' compared with SubgroupSize below and stored as Missing.
            ProcDataHelpers.MarkMissingCells(index, _chartParams.SubgroupSize, _cellValues, _enabledFlags, _metadataValues, _firstColumn)

            ' When a label variable is in use and the entry at _columnWidth is missing, one is
            ' taken off the count, so that entry does not push the row toward rejection.
            If (_firstColumn <> 0) Then
               If ((_chartParams.LabelVar > 0) AndAlso _cellValueTypes(_columnWidth).IsMissing) Then _firstColumn = _firstColumn - 1
            End If

            ' A row is kept while the count stays below SubgroupSize. Example: with SubgroupSize
            ' 5, a count of 5 drops the row and a count of 4 keeps it with one value.
            If ((_firstColumn < _chartParams.SubgroupSize)) Then
               _chartParams.obscount = _chartParams.obscount + 1

               ' _segmentIndex2 is this observation's slot in _segments for the rest of the row;
               ' obscount rises once per accepted row.
               _segmentIndex2 = _chartParams.obscount

               _segments(_chartParams.obscount).Row = index

               _segments(_chartParams.obscount).Segment = -1

               ' Segment starts at -1, and every segment whose rFirst is at or before the row
               ' overwrites it: with its number if the row is within RLast, or its negated number
               ' if the row is past it, so the last such segment decides. Example: with segments
               ' 5-10 and 11-20, row 15 gets 2, row 25 gets -2 and row 3 keeps -1.
               For _rawIndex = 1 To _chartParams.CalcRows.NumSegments
                  If ((_chartParams.CalcRows.rFirst(_rawIndex) <= index)) Then
                     If ((index <= _chartParams.CalcRows.RLast(_rawIndex))) Then
                        _segments(_chartParams.obscount).Segment = _rawIndex
                     Else
                        _segments(_chartParams.obscount).Segment = -_rawIndex
                     End If
                  End If
               Next

               ' A zero or negative segment number skips every per-segment sum below, so such rows
               ' are still charted but do not affect any segment's estimates.
               _segmentIndex = _segments(_chartParams.obscount).Segment

               _segments(_chartParams.obscount).Missing = _firstColumn

               ' The category label is the formatted text in the column after the subgroup values,
               ' or the row number when no label variable is set or the text is empty.
               If ((_chartParams.LabelVar > 0)) Then
                  _titleText = CStr(_cellValues(index, _chartParams.SubgroupSize + 1))
                  If ((_titleText) > "") Then
                     _categoryLabels(_chartParams.obscount) = ProcDataHelpers.FormatValue(_titleText, _labelVarFactors(1))
                  Else
                     _categoryLabels(_chartParams.obscount) = Format(index)
                  End If
               Else
                  _categoryLabels(_chartParams.obscount) = Format(index)
               End If

               ' The point label comes from the second column after the subgroup values, or a
               ' stock string when absent.
               If ((_chartParams.PointLabelVar > 0)) Then
                  _titleText = CStr(_cellValues(index, _chartParams.SubgroupSize + 2))
                  If ((_titleText) > "") Then
                     _rowLabels(_chartParams.obscount) = ProcDataHelpers.FormatValue(_titleText, _pointLabelVarFactors(1))
                  Else
                     _rowLabels(_chartParams.obscount) = StringTable.ReadString(570647)
                  End If
               Else
                  _rowLabels(_chartParams.obscount) = StringTable.ReadString(570647)
               End If

               ' The upper point label is appended after a separator, or a stock string is
               ' appended when it is absent, so every row label gets a second part.
               If ((_chartParams.PointLabelUpperVar > 0)) Then
                  _titleText = CStr(_cellValues(index, _chartParams.SubgroupSize + 3))
                  If ((_titleText) > "") Then
                     _rowLabels(_chartParams.obscount) = _rowLabels(_chartParams.obscount) & StringTable.ReadString(570636) & ProcDataHelpers.FormatValue(_titleText, _pointLabelUpperVarFactors(1))
                  Else
                     _rowLabels(_chartParams.obscount) = _rowLabels(_chartParams.obscount) & StringTable.ReadString(1018450)
                  End If
               Else
                  _rowLabels(_chartParams.obscount) = _rowLabels(_chartParams.obscount) & StringTable.ReadString(1018450)
               End If

               'compute the mean for this subgroup
               _columnCount = 0

               ' _referenceValue first sums the present values; after the loop it is divided by
               ' their count to become the subgroup mean.
               _referenceValue = 0.0#

               ' Per-row pair for AdjustLimit, reset for each subgroup; the range is taken from it
               ' after the loop.
               _shiftValue = 1.7E+308

               _offsetValue = -1.7E+308

               ' RawData is grown to NumVars before filling and cut back to the number of values
               ' found afterwards. Values are packed from index 1 with no gaps, so index k is the
               ' k-th present value, not column k.
               ReDim Preserve _segments(_segmentIndex2).RawData(_chartParams.NumVars)

               ' Each present value goes to _stageWeights at its column, to the running sum and to
               ' the packed RawData, and is passed to both the global and the per-row AdjustLimit
               ' pairs.
               For _rawIndex = 1 To _chartParams.NumVars
                  If ((Not _enabledFlags(_rawIndex))) Then
                     _lowValue = CDbl(_metadataValues(_rawIndex))

                     _stageWeights(_rawIndex) = _lowValue

                     SpecialFunctions.AdjustLimit(_lowValue, _offsetFactor, _scaleFactor)

                     SpecialFunctions.AdjustLimit(_lowValue, _shiftValue, _offsetValue)

                     _referenceValue += _stageWeights(_rawIndex)

                     _columnCount = _columnCount + 1

                     _segments(_segmentIndex2).RawData(_columnCount) = _lowValue

                  End If
               Next

               _segments(_segmentIndex2).NumRawData = _columnCount

               ReDim Preserve _segments(_segmentIndex2).RawData(_columnCount)

               ' Range is the second member of the per-row pair minus the first.
               _segments(_segmentIndex2).Range = _offsetValue - _shiftValue

               ' Per-segment sums: Count counts observations, _indexOrder counts values,
               ' _centerLineTable(seg, 1) sums values and _subgroupMeans sums ranges. The second
               ' pass divides these into the grand mean and the average range.
               If ((_segmentIndex > 0)) Then

                  _chartParams.Count(_segmentIndex) += 1

                  _indexOrder(_segmentIndex) += _columnCount

                  _centerLineTable(_segmentIndex, 1) += _referenceValue

                  _subgroupMeans(_segmentIndex) += _segments(_segmentIndex2).Range
               End If

               _segments(_segmentIndex2).Count = _columnCount

               ' Mean of the present values. Example: values 2, 4 and 6 give a sum of 12, a count
               ' of 3 and xbar 4.
               _referenceValue /= _columnCount

               _segments(_segmentIndex2).xbar = _referenceValue

               ' The moving-average and EWMA fields start at -1.7E+308, the same value this method
               ' uses to mark a missing moving range. ShowMA and ShowEwmaXbar set the same fields.
               If ((_chartParams.ShowMA = 1)) Then
                  _segments(_segmentIndex2).Ewmaxbar = -1.7E+308
                  _segments(_segmentIndex2).ExLimits.Upper = -1.7E+308
                  _segments(_segmentIndex2).ExLimits.Lower = -1.7E+308
               End If
               If ((_chartParams.ShowEwmaXbar = 1)) Then
                  _segments(_segmentIndex2).Ewmaxbar = -1.7E+308
                  _segments(_segmentIndex2).ExLimits.Upper = -1.7E+308
                  _segments(_segmentIndex2).ExLimits.Lower = -1.7E+308
               End If
               If ((_chartParams.ShowEwmaR = 1)) Then
                  _segments(_segmentIndex2).EwmaRbar = -1.7E+308
                  _segments(_segmentIndex2).ErLimits.Upper = -1.7E+308
                  _segments(_segmentIndex2).ErLimits.Lower = -1.7E+308
               End If

               ' The range and mean of every accepted row feed the overall pairs set up before the
               ' loop.
               SpecialFunctions.AdjustLimit(_segments(_segmentIndex2).Range, _centerLine, _lowerControlLimit)

               SpecialFunctions.AdjustLimit(_segments(_segmentIndex2).xbar, _adjustedValue, _normalizedValue)

               'calculate minimum counts

               If ((_columnCount > 0) And (_segmentIndex > 0) AndAlso _columnCount < _chartParams.mincount(_segmentIndex)) Then
                  ' mincount can only decrease, and only for rows inside a segment that have at
                  ' least one value.
                  _chartParams.mincount(_segmentIndex) = _columnCount
               End If

               ' MaxCount is taken over all accepted rows regardless of segment; it sets the
               ' sample size for the constants and selects the individuals branch later.
               If ((_columnCount > _chartParams.MaxCount)) Then _chartParams.MaxCount = _columnCount

               If _segmentIndex > 0 AndAlso ((_columnCount > _markerIndexes(_segmentIndex))) Then _markerIndexes(_segmentIndex) = _columnCount

               ' _groupOffsets counts observations in the segment, and _groupSizes counts those
               ' with two or more values.
               If _segmentIndex > 0 Then _groupOffsets(_segmentIndex) += 1

               If ((_columnCount > 1)) Then
                  If _segmentIndex > 0 Then _groupSizes(_segmentIndex) += 1

                  ' Second pass over the same columns, summing squared deviations from the
                  ' subgroup mean; SSTotal starts at zero because _segments was just reallocated.
                  ' _legendColumnCount is 0 only for the first present value, so SsTotalCount
                  ' gains one for each later value and ends at the count minus one. Example: 2, 4,
                  ' 6 with mean 4 give squares 4, 0 and 4, so SSTotal is 8 and SsTotalCount is 2.
                  _legendColumnCount = 0
                  _segments(_segmentIndex2).SD = 0.0#

                  For _rawIndex = 1 To _chartParams.NumVars
                     If ((Not _enabledFlags(_rawIndex))) Then
                        _slopeValue = _stageWeights(_rawIndex) - _referenceValue
                        _slopeValue *= _slopeValue

                        _segments(_segmentIndex2).SSTotal += _slopeValue

                        ' _xCoordinates sums squared deviations per segment and _yCoordinates the
                        ' matching degrees of freedom; their ratio later becomes _trendValues.
                        If _segmentIndex > 0 Then _xCoordinates(_segmentIndex) += _slopeValue

                        _segments(_segmentIndex2).SD += _slopeValue

                        If ((_legendColumnCount = 1)) Then
                           _segments(_segmentIndex2).SsTotalCount += 1

                           If _segmentIndex > 0 Then _yCoordinates(_segmentIndex) += 1.0#
                        End If
                        _legendColumnCount = 1
                     End If
                  Next

                  ' SD is sqrt(SS / (n - 1)); with SS 8 and n 3 it is 2. A row whose values are
                  ' all equal keeps SD 0 and adds nothing to the pooled sums or to
                  ' _slopeCoefficients, though Count still includes it.
                  If ((_segments(_segmentIndex2).SD > 0.0#)) Then
                     _segments(_segmentIndex2).SD = Math.Sqrt(_segments(_segmentIndex2).SD / (_columnCount - 1))

                     If _segmentIndex > 0 Then
                        ' _zCoordinates gains SD squared times (n - 1), which is the row's SS
                        ' again, and _lineCoordinates gains n - 1; their ratio gives the pooled
                        ' variance.
                        _zCoordinates(_segmentIndex) += _segments(_segmentIndex2).SD * _segments(_segmentIndex2).SD * (_columnCount - 1)

                        _lineCoordinates(_segmentIndex) += (_columnCount - 1)
                     End If

                     SpecialFunctions.AdjustLimit(_segments(_segmentIndex2).SD, _zScore, _quantileValue)

                     ' _slopeCoefficients sums the SDs so the second pass can average them over
                     ' Count.
                     If _segmentIndex > 0 Then _slopeCoefficients(_segmentIndex) += _segments(_segmentIndex2).SD
                  End If

               ElseIf Not _enabledFlags(1) AndAlso _segmentIndex > 0 Then

                  ' A row with one value adds to the individuals totals (count, sum and sum of
                  ' squares) only when that value is in column 1; these give a direct SD later
                  ' when MaxCount is 1.
                  _sampleCounts(_segmentIndex) += 1.0#
                  _sampleMeans(_segmentIndex) += _stageWeights(1)
                  _sumOfSquares(_segmentIndex) += _stageWeights(1) * _stageWeights(1)

               End If
            End If
         Next index
      Else
         ' Other input types read data rows First to Last; _segments and the label arrays are
         ' sized by Last, and each row gives at most one observation.
         ReDim _metadataValues(_firstRow)

         _chartParams.obscount = 0

         ReDim _segments(_chartParams.Last)

         ReDim _categoryLabels(_chartParams.Last)

         ReDim _rowLabels(_chartParams.Last)

         For _matrixRows = _chartParams.First To _chartParams.Last
            If ((_matrixRows Mod 1000) = 0) Then
               ChartHelpers.PollForCancel()

               StyleMapper.AppendLine(_panel.RichTextBox_Notes, StringTable.ReadString(570508) & _matrixRows)

            End If

            ' A row is read only if it passes the display filter first and then IsRowIncluded.
            If ((FilterEvaluator.CanShowRow(_matrixRows, True))) Then

               _isCalibrated = IsRowIncluded(_matrixRows)   '- Check to see if this row matches all the INCLUDE criteria

               If ((_isCalibrated)) Then
                  ' LoadRowValuesOrBlank fills _metadataValues and _cellValueTypes for this row
                  ' and leaves in _firstColumn the count that is compared with NumVars below.
                  ProcDataHelpers.LoadRowValuesOrBlank(_matrixRows, _columnWidth, _cellValueTypes, _metadataValues, _firstColumn)

                  ' Each label variable whose entry is missing takes one off the count, so missing
                  ' label cells do not count against the row.
                  If ((_firstColumn <> 0)) Then
                     If ((_chartParams.LabelVar > 0) AndAlso _cellValueTypes(_errorCode).IsMissing) Then _firstColumn -= 1

                     If ((_chartParams.PointLabelVar > 0) AndAlso _cellValueTypes(_warningCount).IsMissing) Then _firstColumn -= 1

                     If ((_chartParams.PointLabelUpperVar > 0) AndAlso _cellValueTypes(_maxRetries).IsMissing) Then _firstColumn -= 1
                  End If

                  ' A row is accepted while the count is below NumVars. The rest matches the
                  ' InputType 0 path, except that labels are read at the LabelVar, PointLabelVar
                  ' and PointLabelUpperVar positions of _metadataValues.
                  If ((_firstColumn < _chartParams.NumVars)) Then
                     _chartParams.obscount = _chartParams.obscount + 1

                     _segmentIndex2 = _chartParams.obscount

                     _segments(_chartParams.obscount).Row = _matrixRows

                     _segments(_chartParams.obscount).Segment = -1

                     For _rawIndex = 1 To _chartParams.CalcRows.NumSegments
                        If ((_chartParams.CalcRows.rFirst(_rawIndex) <= _matrixRows)) Then
                           If ((_matrixRows <= _chartParams.CalcRows.RLast(_rawIndex))) Then
                              _segments(_chartParams.obscount).Segment = _rawIndex
                           Else
                              _segments(_chartParams.obscount).Segment = -_rawIndex
                           End If
                        End If
                     Next

                     _segmentIndex = _segments(_chartParams.obscount).Segment

                     _segments(_chartParams.obscount).Missing = _firstColumn

                     If ((_chartParams.LabelVar > 0)) Then
                        _titleText = CStr(_metadataValues(_chartParams.LabelVar))
                        If ((_titleText) > "") Then
                           _categoryLabels(_chartParams.obscount) = ProcDataHelpers.FormatValue(_titleText, _labelVarFactors(1))
                        Else
                           _categoryLabels(_chartParams.obscount) = Format(_matrixRows)
                        End If
                     Else
                        _categoryLabels(_chartParams.obscount) = Format(_matrixRows)
                     End If

                     If ((_chartParams.PointLabelVar > 0)) Then
                        _titleText = CStr(_metadataValues(_chartParams.PointLabelVar))
                        If ((_titleText) > "") Then
                           _rowLabels(_chartParams.obscount) = ProcDataHelpers.FormatValue(_titleText, _pointLabelVarFactors(1))
                        Else
                           _rowLabels(_chartParams.obscount) = StringTable.ReadString(570647)
                        End If
                     Else
                        _rowLabels(_chartParams.obscount) = StringTable.ReadString(570647)
                     End If

                     If ((_chartParams.PointLabelUpperVar > 0)) Then
                        _titleText = CStr(_metadataValues(_chartParams.PointLabelUpperVar))
                        If ((_titleText) > "") Then
                           _rowLabels(_chartParams.obscount) = _rowLabels(_chartParams.obscount) & StringTable.ReadString(570636) & ProcDataHelpers.FormatValue(_titleText, _pointLabelUpperVarFactors(1))
                        Else
                           _rowLabels(_chartParams.obscount) = _rowLabels(_chartParams.obscount) & StringTable.ReadString(1018450)
                        End If
                     Else
                        _rowLabels(_chartParams.obscount) = _rowLabels(_chartParams.obscount) & StringTable.ReadString(1018450)
                     End If

                     'compute the mean for this subgroup
                     _columnCount = 0

                     _referenceValue = 0.0#

                     _shiftValue = 1.7E+308

                     _offsetValue = -1.7E+308

                     ReDim Preserve _segments(_segmentIndex2).RawData(_chartParams.NumVars)

                     For _rawIndex = 1 To _chartParams.NumVars
                        ' Values are found through each column's VarNo, and the missing marks in
                        ' _cellValueTypes take the place of the flags used in the other path.
                        If ((Not _cellValueTypes(_rawIndex).IsMissing)) Then
                           _lowValue = CDbl(_metadataValues(_cellValueTypes(_rawIndex).VarNo))

                           _stageWeights(_rawIndex) = _lowValue

                           SpecialFunctions.AdjustLimit(_lowValue, _offsetFactor, _scaleFactor)

                           SpecialFunctions.AdjustLimit(_lowValue, _shiftValue, _offsetValue)

                           _referenceValue += _stageWeights(_rawIndex)

                           _columnCount = _columnCount + 1

                           _segments(_segmentIndex2).RawData(_columnCount) = _lowValue

                        End If
                     Next

                     _segments(_segmentIndex2).NumRawData = _columnCount

                     ReDim Preserve _segments(_segmentIndex2).RawData(_columnCount)

                     _segments(_segmentIndex2).Range = _offsetValue - _shiftValue

                     If ((_segmentIndex > 0)) Then

                        _chartParams.Count(_segmentIndex) += 1

                        _indexOrder(_segmentIndex) += _columnCount

                        _centerLineTable(_segmentIndex, 1) += _referenceValue

                        _subgroupMeans(_segmentIndex) += _segments(_segmentIndex2).Range
                     End If

                     _segments(_segmentIndex2).Count = _columnCount

                     _referenceValue /= _columnCount

                     _segments(_segmentIndex2).xbar = _referenceValue

                     If ((_chartParams.ShowMA = 1)) Then
                        _segments(_segmentIndex2).Ewmaxbar = -1.7E+308
                        _segments(_segmentIndex2).ExLimits.Upper = -1.7E+308
                        _segments(_segmentIndex2).ExLimits.Lower = -1.7E+308
                     End If
                     If ((_chartParams.ShowEwmaXbar = 1)) Then
                        _segments(_segmentIndex2).Ewmaxbar = -1.7E+308
                        _segments(_segmentIndex2).ExLimits.Upper = -1.7E+308
                        _segments(_segmentIndex2).ExLimits.Lower = -1.7E+308
                     End If
                     If ((_chartParams.ShowEwmaR = 1)) Then
                        _segments(_segmentIndex2).EwmaRbar = -1.7E+308
                        _segments(_segmentIndex2).ErLimits.Upper = -1.7E+308
                        _segments(_segmentIndex2).ErLimits.Lower = -1.7E+308
                     End If

                     SpecialFunctions.AdjustLimit(_segments(_segmentIndex2).Range, _centerLine, _lowerControlLimit)

                     SpecialFunctions.AdjustLimit(_segments(_segmentIndex2).xbar, _adjustedValue, _normalizedValue)

                     'calculate minimum counts

                     If ((_columnCount > 0) And (_segmentIndex > 0) AndAlso _columnCount < _chartParams.mincount(_segmentIndex)) Then
                        _chartParams.mincount(_segmentIndex) = _columnCount
                     End If

                     If ((_columnCount > _chartParams.MaxCount)) Then _chartParams.MaxCount = _columnCount

                     If _segmentIndex > 0 AndAlso ((_columnCount > _markerIndexes(_segmentIndex))) Then _markerIndexes(_segmentIndex) = _columnCount

                     If _segmentIndex > 0 Then _groupOffsets(_segmentIndex) += 1

                     If ((_columnCount > 1)) Then
                        If _segmentIndex > 0 Then _groupSizes(_segmentIndex) += 1

                        _legendColumnCount = 0
                        _segments(_segmentIndex2).SD = 0.0#

                        For _rawIndex = 1 To _chartParams.NumVars
                           If ((Not _cellValueTypes(_rawIndex).IsMissing)) Then
                              _slopeValue = _stageWeights(_rawIndex) - _referenceValue

                              _slopeValue *= _slopeValue

                              _segments(_segmentIndex2).SSTotal += _slopeValue

                              If _segmentIndex > 0 Then _xCoordinates(_segmentIndex) += _slopeValue

                              _segments(_segmentIndex2).SD += _slopeValue

                              If ((_legendColumnCount = 1)) Then
                                 _segments(_segmentIndex2).SsTotalCount += 1

                                 If _segmentIndex > 0 Then _yCoordinates(_segmentIndex) += 1.0#
                              End If
                              _legendColumnCount = 1
                           End If
                        Next

                        If ((_segments(_segmentIndex2).SD > 0.0#)) Then
                           _segments(_segmentIndex2).SD = Math.Sqrt(_segments(_segmentIndex2).SD / (_columnCount - 1))

                           If _segmentIndex > 0 Then
                              _zCoordinates(_segmentIndex) += _segments(_segmentIndex2).SD * _segments(_segmentIndex2).SD * (_columnCount - 1)

                              _lineCoordinates(_segmentIndex) += (_columnCount - 1)
                           End If

                           SpecialFunctions.AdjustLimit(_segments(_segmentIndex2).SD, _zScore, _quantileValue)

                           If _segmentIndex > 0 Then _slopeCoefficients(_segmentIndex) += _segments(_segmentIndex2).SD
                        End If

                     ElseIf ((Not _cellValueTypes(1).IsMissing)) AndAlso _segmentIndex > 0 Then

                        ' Same single-value totals as the other path, gated on column 1 of
                        ' _cellValueTypes not being missing.
                        _sampleCounts(_segmentIndex) += 1.0#
                        _sampleMeans(_segmentIndex) += _stageWeights(1)
                        _sumOfSquares(_segmentIndex) += _stageWeights(1) * _stageWeights(1)

                     End If
                  End If
               End If

            End If
         Next
      End If

      ' When _currentRow is nonzero, _subgroupIndexes gets the lowest and _subgroupSizes the
      ' highest data row per segment. Segment numbers are taken by absolute value, so rows past a
      ' segment's end count for that segment and rows marked -1 count for segment 1.
      If ((_currentRow <> 0)) Then
         ReDim _subgroupIndexes(_degreesOfFreedom)

         For _segmentIndex = 1 To _degreesOfFreedom
            _subgroupIndexes(_segmentIndex) = _chartParams.Last
         Next

         ' _subgroupSizes starts at 0 and _subgroupIndexes at Last, so any real row raises or
         ' lowers them.
         ReDim _subgroupSizes(_degreesOfFreedom)

         For _segmentIndex2 = 1 To _chartParams.obscount
            _segmentIndex = Math.Abs(_segments(_segmentIndex2).Segment)
            If ((_segmentIndex > 0)) Then
               _matrixRows = _segments(_segmentIndex2).Row
               If ((_matrixRows > _subgroupSizes(_segmentIndex))) Then _subgroupSizes(_segmentIndex) = _matrixRows

               If ((_matrixRows < _subgroupIndexes(_segmentIndex))) Then _subgroupIndexes(_segmentIndex) = _matrixRows
            End If
         Next
      End If

      ChartHelpers.PollForCancel()

      ' No accepted observation, or none with a value, ends the method with message 117.
      If _chartParams.MaxCount <= 0 Or _chartParams.obscount < 1 Then
         _errorMessage = _messages(117)
         Exit Sub
      End If

      ' _segments is cut to the accepted count; ReDim Preserve keeps entries 0 to obscount.
      ReDim Preserve _segments(_chartParams.obscount)

      ' Once per segment, turns the sums into averages and sigma estimates and copies them into
      ' the stored tables.
      For _segmentIndex = 1 To _degreesOfFreedom

         ' The constants depend on MaxCount, never on the segment, so every segment gets the same
         ' values, sized for the largest subgroup; a MaxCount of 1 uses the size-2 constants.
         ' _combinedVariance becomes _d2Constant and _axisMinimum becomes _c3Constant below.
         If _chartParams.MaxCount > 1 Then
            _combinedVariance = DistributionFunctions.CriticalValueLookup(_chartParams.MaxCount, _dataValues)

            _d3Factor = DistributionFunctions.ApproximateCriticalValue(_chartParams.MaxCount, _sampleSizeFactors)

            _axisMinimum = DistributionFunctions.GammaRatioScale(_chartParams.MaxCount)

            _chartParams.MeanFactorF1 = DistributionFunctions.SqrtOneMinusSquare(_chartParams.MaxCount, _axisMinimum)
         Else
            _combinedVariance = DistributionFunctions.CriticalValueLookup(2, _dataValues)
            _d3Factor = DistributionFunctions.ApproximateCriticalValue(2, _sampleSizeFactors)

            _axisMinimum = DistributionFunctions.GammaRatioScale(2.0#)

            _chartParams.MeanFactorF1 = DistributionFunctions.SqrtOneMinusSquare(2, _axisMinimum)
         End If

         ' Pooled estimates need more than one degree of freedom in the segment. _trendValues is
         ' SS / df, and when _dimensionCount is 1, _plotGrid(seg, 1) is the square root of the
         ' pooled sums from rows with SD above 0. Example: two rows of 2, 4, 6 give SS 16, df 4,
         ' variance 4 and pooled SD 2; a single pair of values gives 0.
         If ((_yCoordinates(_segmentIndex) > 1.0#)) Then
            _trendValues(_segmentIndex) = _xCoordinates(_segmentIndex) / _yCoordinates(_segmentIndex)

            If ((_dimensionCount = 1) AndAlso (_lineCoordinates(_segmentIndex) > 0.0#)) Then
               _plotGrid(_segmentIndex, 1) = Math.Sqrt(_zCoordinates(_segmentIndex) / _lineCoordinates(_segmentIndex))
            End If
         Else
            _trendValues(_segmentIndex) = 0.0#
            _plotGrid(_segmentIndex, 1) = 0.0#
         End If

         ' Individuals case: the range chart is switched off, and moving ranges between
         ' consecutive observation means replace subgroup ranges. The walk covers all
         ' observations, not just this segment, and repeats for each segment with the same result.
         If ((_chartParams.MaxCount = 1)) Then

            _chartParams.RangeChart = 0

            StyleMapper.AppendLine(_panel.RichTextBox_Notes, _messages(133))

            _flagCount = 0

            _intercept = 0.0#

            ' _kappaValue holds the previous mean, and starting it at -1.7E+308 gives the first
            ' observation the sentinel range. Example: means 10, 13 and 11 give ranges -1.7E+308,
            ' 3 and 2, so _flagCount is 2, _intercept is 5 and _tolerance is 2.5.
            _kappaValue = -1.7E+308

            For _segmentIndex2 = 1 To _chartParams.obscount
               If ((_segmentIndex2 Mod 1000) = 0) Then
                  ChartHelpers.PollForCancel()
                  StyleMapper.AppendLine(_panel.RichTextBox_Notes, StringTable.ReadString(570508) & _segmentIndex2)
               End If

               _bandOffset = _segments(_segmentIndex2).xbar

               If (Not (_kappaValue = -1.7E+308) And Not (_bandOffset = -1.7E+308)) Then

                  _flagCount += 1
                  _segments(_segmentIndex2).Range = Math.Abs(_kappaValue - _bandOffset)
                  SpecialFunctions.AdjustLimit(_segments(_segmentIndex2).Range, _centerLine, _lowerControlLimit)
                  _intercept += _segments(_segmentIndex2).Range
               Else
                  _segments(_segmentIndex2).Range = -1.7E+308
               End If

               ' Only a real mean becomes the previous value, so a sentinel mean does not break
               ' the chain of moving ranges.
               If _bandOffset <> -1.7E+308 Then _kappaValue = _bandOffset
            Next

            ChartHelpers.PollForCancel()

            ' _tolerance is the average moving range, or 0 when no pair was found.
            If ((_flagCount > 0)) Then
               _tolerance = _intercept / _flagCount
            Else
               _tolerance = 0.0#
            End If
         End If

         ' Grand mean of the segment, weighted by values rather than subgroups: subgroup sums 10
         ' over 2 values and 30 over 3 give 40 / 5 = 8. Columns 1 to 3 share it, and without
         ' values they stay 0.
         If ((_indexOrder(_segmentIndex) > 0)) Then
            _leftMatrix(_segmentIndex, 1) = _centerLineTable(_segmentIndex, 1) / _indexOrder(_segmentIndex)
            _leftMatrix(_segmentIndex, 2) = _leftMatrix(_segmentIndex, 1)
            _leftMatrix(_segmentIndex, 3) = _leftMatrix(_segmentIndex, 1)
         End If

         If ((_chartParams.Count(_segmentIndex) > 0)) Then
            If ((_chartParams.MaxCount > 1)) Then
               ' The average range fills columns 1 to 3 of _correlationMatrix. The average SD
               ' fills columns 2 and 3 of _hatMatrix, and column 1 gets the pooled SD.
               _correlationMatrix(_segmentIndex, 2) = _subgroupMeans(_segmentIndex) / _chartParams.Count(_segmentIndex)
               _correlationMatrix(_segmentIndex, 3) = _correlationMatrix(_segmentIndex, 2)
               _correlationMatrix(_segmentIndex, 1) = _correlationMatrix(_segmentIndex, 2)

               _hatMatrix(_segmentIndex, 3) = _slopeCoefficients(_segmentIndex) / _chartParams.Count(_segmentIndex)
               _hatMatrix(_segmentIndex, 2) = _hatMatrix(_segmentIndex, 3)
               _hatMatrix(_segmentIndex, 1) = _plotGrid(_segmentIndex, 1)
            Else

               ' With single values, the average moving range fills all three range columns and
               ' the SD-based columns are zero.
               _correlationMatrix(_segmentIndex, 2) = _tolerance

               _correlationMatrix(_segmentIndex, 3) = _tolerance

               _correlationMatrix(_segmentIndex, 1) = _tolerance

               _hatMatrix(_segmentIndex, 3) = 0.0#

               _hatMatrix(_segmentIndex, 2) = 0.0#

               ' Direct SD of the single values from their sum and sum of squares: (sum of squares
               ' - n * mean^2) / (n - 1), clamped at 0 against rounding, then square-rooted.
               ' Example: 2, 4, 6 give mean 4, 56 - 48 = 8, 8 / 2 = 4 and SD 2. _sampleMeans is
               ' overwritten with the mean.
               If ((_sampleCounts(_segmentIndex) > 1.0#)) Then
                  _sampleMeans(_segmentIndex) = _sampleMeans(_segmentIndex) / _sampleCounts(_segmentIndex)

                  _hatMatrix(_segmentIndex, 1) = (_sumOfSquares(_segmentIndex) - _sampleMeans(_segmentIndex) * _sampleMeans(_segmentIndex) * _sampleCounts(_segmentIndex)) / (_sampleCounts(_segmentIndex) - 1.0#)

                  If ((_hatMatrix(_segmentIndex, 1) < 0.0#)) Then _hatMatrix(_segmentIndex, 1) = 0.0#

                  _hatMatrix(_segmentIndex, 1) = Math.Sqrt(_hatMatrix(_segmentIndex, 1))

                  ' That SD divided by GammaRatioScale of the value count becomes column 1 of the
                  ' sigma grid.
                  _sigmaCorrection = DistributionFunctions.GammaRatioScale(_sampleCounts(_segmentIndex))

                  _plotGrid(_segmentIndex, 1) = _hatMatrix(_segmentIndex, 1) / _sigmaCorrection
               End If
            End If
         End If

         ' _bandCount picks which sigma column is charted: 0 gives column 2 or 3 by RangeChart, 1
         ' the pooled column, and 2 or 3 the fixed column 0. Any other value leaves _chartColumn
         ' as it was, and the choice is read after the loop.
         Select Case _bandCount
            Case 0

               If (_chartParams.RangeChart = 0) Then
                  _chartColumn = 2
               Else
                  _chartColumn = 3
               End If
            Case 1

               _chartColumn = 1
            Case 2, 3

               _chartColumn = 0
         End Select

         ' MeanFactorD3 gets the same value for every segment, since the constants do not vary by
         ' segment.
         _c3Constant = _axisMinimum

         _chartParams.MeanFactorD3 = _d3Factor

         _d2Constant = _combinedVariance

         ' Fixed sigma is 0 when _precisionDigits is 0, and one value for all segments when
         ' StageType is 0. Otherwise each segment has its own value, and later segments reuse the
         ' _upperBounds(_sortOrder) entry.
         If ((_dimensionCount = 1)) Then

            'depending on the option of how the sigma is computed
            If ((_precisionDigits = 0)) Then
               _plotGrid(_segmentIndex, 0) = 0.0#

            ElseIf ((_chartParams.StageType = 0)) Then
               _plotGrid(_segmentIndex, 0) = _chartParams.FixedSigma

            ElseIf ((_segmentIndex <= _sortOrder)) Then
               _plotGrid(_segmentIndex, 0) = _upperBounds(_segmentIndex)
            Else

               _plotGrid(_segmentIndex, 0) = _upperBounds(_sortOrder)
            End If

         End If

         ' Column 0 expresses the fixed sigma in range and SD terms by multiplying it with
         ' _d2Constant and, unless _exportMode is 1, _c3Constant; a fixed sigma of 0 gives 0 in
         ' both.
         _correlationMatrix(_segmentIndex, 0) = _plotGrid(_segmentIndex, 0) * _d2Constant

         If ((_exportMode = 1)) Then
            _hatMatrix(_segmentIndex, 0) = _plotGrid(_segmentIndex, 0)
         Else
            _hatMatrix(_segmentIndex, 0) = _plotGrid(_segmentIndex, 0) * _c3Constant
         End If

         ' Fixed mean: 0 when FixedMeanInt is 0, one fixedxbar for all segments when StageType is
         ' 0, otherwise the segment's _lowerBounds entry, with segments past _sortMode reusing
         ' _lowerBounds(_sortMode).
         If ((_dimensionCount = 1)) Then
            If ((_chartParams.FixedMeanInt = 0)) Then
               _leftMatrix(_segmentIndex, 0) = 0.0#

            ElseIf ((_chartParams.StageType = 0)) Then
               _leftMatrix(_segmentIndex, 0) = _chartParams.fixedxbar

            ElseIf ((_segmentIndex <= _sortMode)) Then
               _leftMatrix(_segmentIndex, 0) = _lowerBounds(_segmentIndex)
            Else

               _leftMatrix(_segmentIndex, 0) = _lowerBounds(_sortMode)
            End If

         End If

         ChartHelpers.PollForCancel()

         ' Column 0 of each estimate is saved into its stored table before _plotGrid and
         ' _leftMatrix column 0 are overwritten after the loop.
         _scaleFactors(_segmentIndex, 0) = _plotGrid(_segmentIndex, 0)

         _centerGrid(_segmentIndex, 0) = _correlationMatrix(_segmentIndex, 0)

         _interceptMatrix(_segmentIndex, 0) = _hatMatrix(_segmentIndex, 0)

         _centerLineTable(_segmentIndex, 0) = _leftMatrix(_segmentIndex, 0)

         ' Sigma from ranges is the average range over _d2Constant, and sigma from SDs is the
         ' average SD over _c3Constant.
         _plotGrid(_segmentIndex, 2) = _correlationMatrix(_segmentIndex, 2) / _d2Constant

         _plotGrid(_segmentIndex, 3) = _hatMatrix(_segmentIndex, 3) / _c3Constant

         ' With subgroups, column 1 is the pooled SD already in _hatMatrix(seg, 1); with single
         ' values it keeps the direct estimate set above, or 0.
         If ((_chartParams.MaxCount > 1)) Then
            _plotGrid(_segmentIndex, 1) = _hatMatrix(_segmentIndex, 1)
         End If

         ' Copies columns 1 to 3 into the stored tables; this replaces the value sum held in
         ' _centerLineTable(seg, 1) with the segment mean.
         For _rawIndex = 1 To 3
            _scaleFactors(_segmentIndex, _rawIndex) = _plotGrid(_segmentIndex, _rawIndex)
            _interceptMatrix(_segmentIndex, _rawIndex) = _hatMatrix(_segmentIndex, _rawIndex)
            _centerLineTable(_segmentIndex, _rawIndex) = _leftMatrix(_segmentIndex, _rawIndex)
            _centerGrid(_segmentIndex, _rawIndex) = _correlationMatrix(_segmentIndex, _rawIndex)
         Next

      Next

      ' Column 0 now becomes the charted choice: sigma from the column picked by _chartColumn, and
      ' the center from the grand mean or, when FixedMeanInt is set, the fixed mean. The fixed
      ' values stay in column 0 of _scaleFactors and _centerLineTable.
      If ((_dimensionCount = 1)) Then
         For _segmentIndex = 1 To _degreesOfFreedom

            _plotGrid(_segmentIndex, 0) = _scaleFactors(_segmentIndex, _chartColumn)

            If ((_chartParams.FixedMeanInt = 0)) Then
               _leftMatrix(_segmentIndex, 0) = _centerLineTable(_segmentIndex, 1)
            Else
               _leftMatrix(_segmentIndex, 0) = _centerLineTable(_segmentIndex, 0)
            End If
         Next
      End If

      ' With several segments, each change of Segment between consecutive observations appends a
      ' piece to _footerText holding the index of the last observation before the change; segments
      ' 1, 1, 2, 2 append once with 2. Negative numbers count as changes too. One segment clears
      ' the footer, and other _dimensionCount values leave it alone.
      If ((_dimensionCount = 2)) Then
         If ((_degreesOfFreedom > 1)) Then
            Dim segmentNumber As Integer = 1
            Dim lastObservation As Integer

            For observation As Integer = 1 To _chartParams.obscount
               If ((_segments(observation).Segment <> segmentNumber)) Then
                  lastObservation = observation - 1

                  _footerText = _footerText & StringTable.ReadString(50523) & lastObservation.ToString() & GlobalSettings.PrinterName & StringTable.ReadString(20641)

                  segmentNumber = _segments(observation).Segment
               End If
            Next
         Else
            _footerText = ""
         End If
      End If

      ' The moving-average and EWMA extremes start at opposite sentinels before the limit routines
      ' run.
      _chartParams.MAmin = 1.7E+308
      _chartParams.MAmax = -1.7E+308
      _chartParams.xewmamin = 1.7E+308
      _chartParams.xewmamax = -1.7E+308
      _chartParams.REWMAmin = 1.7E+308
      _chartParams.REWMAmax = -1.7E+308

      _rulerCount = 1

      ' ComputeXbarLimits and a run count run under ChartType 1, then ComputeChartLimits and a
      ' second run count under ChartType 0, so CountRunExceptions runs once under each setting;
      ' ChartType stays 0 for the remaining calls.
      _chartParams.ChartType = 1
      ComputeXbarLimits()
      CountRunExceptions()

      _chartParams.ChartType = 0
      ComputeChartLimits()
      CountRunExceptions()

      CalculateControlLimits()
      ComputeCapability()
      ComputeCusum()

   End Sub

#End Region

End Class

End Namespace
