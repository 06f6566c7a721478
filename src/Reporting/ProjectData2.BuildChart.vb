' Builds the per-segment statistics behind a control chart, from either subgroup rows (InputType
' 0) or filtered worksheet rows, and then hands them to the limit routines. BuildChart first
' merges the calculation and chart row ranges and sizes every per-segment array by the number of
' calculation segments. It then scans the rows. Each kept row becomes one entry in
' _subgroupResults, and its values also feed running sums for the segment it falls in. From those
' sums it derives a grand mean and several sigma estimates per segment, copies them into the band,
' influence and center tables, and then calls the X-limit, envelope, run-exception and limit
' routines in a fixed order. Early failures set _errorText from _captions and return without
' building anything.
Imports System.Math

Namespace Reporting
Partial Friend NotInheritable Class ProjectData2

	''' <summary>
	''' All inputs and outputs are class fields. Callers must have filled _parameters, _captions and
	''' the source data first, and they should check _errorText afterwards, because an early exit
	''' leaves the arrays partly sized.
	''' </summary>
	Private Sub BuildChart()
		' segment, obsIndex and lastObs are used only by the mode-2 naming pass near the end, and
		' row only by the subgroup-row loop.
		Dim segment, obsIndex, lastObs, row As Integer

		ControlChartRules.SetRowRange(_parameters.RowStop, _parameters.CalcRows)
		ControlChartRules.SetRowRange(_parameters.RowStop, _parameters.ChartRows)
		' First and Last become the union of the two ranges. For example, calc rows 10..50 and
		' chart rows 1..40 give First 1 and Last 50.
		_parameters.First = _parameters.CalcRows.First
		_parameters.Last = _parameters.CalcRows.Last
		If _parameters.ChartRows.Last > _parameters.Last Then _parameters.Last = _parameters.ChartRows.Last
		If _parameters.ChartRows.First < _parameters.First Then _parameters.First = _parameters.ChartRows.First
		' An empty or inverted span aborts the build, and so does a single-row span, because Last
		' equal to First also fails this test.
		If _parameters.Last <= _parameters.First Then _errorText = _captions(116) : Exit Sub
		' In the subgroup layout each row is one subgroup. After this block NumVars equals
		' SubgroupSize, so every later loop over NumVars walks the subgroup columns.
		If _parameters.InputType = 0 Then
			ComputeSubgroupSizes()
			BuildSubgroupData()
			_parameters.NumVars = _parameters.SubgroupSize
		End If
		' _endRow is the number of calculation segments. Per-segment arrays are read at
		' 1.._endRow, and in the two-dimensional tables column 0 is reserved for fixed or staged
		' values.
		_endRow = _parameters.CalcRows.NumSegments
		ReDim _sampleLimits(_endRow), _sampleValues(_endRow), _sampleWeights(_endRow)
		ReDim _indexTable(_endRow), _forceVector(_endRow)
		' The second index 0..3 selects an estimate kind. Column 0 holds the fixed or staged
		' value, and columns 1..3 hold values computed from the data, chosen later through
		' _chartKind.
		ReDim _centerValues(_endRow, 3), _massMatrix(_endRow, 3)
		ReDim _transformMatrix(_endRow, 3), _weightVector(_endRow)
		ReDim _influenceMatrix(_endRow, 3), _flexibilityMatrix(_endRow, 3)
		ReDim _rotationMatrix(_endRow, 3), _bandMatrix(_endRow, 3)
		ReDim _loadMatrix(_endRow, 3)
		ReDim _lengthVector(_endRow), _valuesA(_endRow), _valuesB(_endRow)
		' _dampingMatrix and _matrixA are allocated here only when _modeIndex is 1.
		If _modeIndex = 1 Then
			ReDim _dampingMatrix(_endRow, 3) : ReDim _matrixA(_endRow, 3)
		End If
		ReDim _valuesD(_endRow), _valuesC(_endRow)
		ReDim _centerTable(_endRow, 3), _matrixC(_endRow, 3)
		ReDim _groupMap(_endRow), _orderMap(_endRow)
		' _vectorC holds the current row's values by column position, so it is reused for every
		' row.
		ReDim _vectorC(_parameters.NumVars)
		ReDim _parameters.mincount(_endRow), _parameters.XCenter(_endRow)
		ReDim _parameters.XSigma(_endRow), _parameters.arbar(_endRow)
		ReDim _parameters.axbar(_endRow), _parameters.brbar(_endRow)
		ReDim _parameters.ScaledXBarHigh(_endRow), _parameters.rcenter(_endRow)
		ReDim _parameters.rsigma(_endRow)
		ReDim _parameters.Mean(_endRow), _parameters.Sigma(_endRow), _parameters.capcount(_endRow)
		ReDim _parameters.cl3Lower(_endRow), _parameters.cl3upper(_endRow)
		ReDim _parameters.cl4lower(_endRow), _parameters.cl4upper(_endRow)
		ReDim _parameters.PrcntUs(_endRow), _parameters.PrcntLs(_endRow)
		ReDim _parameters.LimitBins(_endRow, 7), _parameters.bincount(_endRow, 7)
		ReDim _parameters.CpkFirst(_endRow), _parameters.CpkSecond(_endRow), _parameters.cpk(_endRow), _parameters.CapabilityCp(_endRow)
		ReDim _parameters.ztarget(_endRow), _parameters.zlower(_endRow), _parameters.zupper(_endRow)
		ReDim _parameters.cpLower(_endRow), _parameters.cpUpper(_endRow)
		ReDim _parameters.cpkLower(_endRow), _parameters.cpkUpper(_endRow)
		ReDim _parameters.Freq(_endRow, 10)
		ReDim _parameters.xbarLow(_endRow), _parameters.xbarUp(_endRow)
		ReDim _parameters.sbarLow(_endRow), _parameters.sbarUp(_endRow)
		ReDim _parameters.rbarLow(_endRow), _parameters.rbarUp(_endRow)
		ReDim _parameters.Count(_endRow)

		ReDim _indexA(_endRow), _rowIndices(_endRow), _columnIndices(_endRow)

		_levelB = 1000 : _lineSpacing = 0
		ReDim _vectorA(_levelB)
		' Each min/max pair is seeded with opposite extremes before the scan: Range with
		' _minLower/_maxUpper, subgroup means with _thicknessI/_thicknessH, and subgroup SDs with
		' _epsilonValue/_sigmaValue.
		_minLower = 1.7E+308
		_maxUpper = -1.7E+308
		_thicknessI = _minLower : _thicknessH = _maxUpper
		_epsilonValue = 1.7E+308 : _sigmaValue = -1.7E+308
		' mincount starts at NumVars, so any segment that sees a smaller subgroup later lowers it.
		For _chartColumn = 1 To _endRow
			_parameters.mincount(_chartColumn) = _parameters.NumVars
		Next _chartColumn
		' MaxCount stays 0 if no row supplies a value, and that condition aborts the build after
		' the scan.
		_parameters.MaxCount = 0
		_deflection = -1.7E+308
		_rotation = 1.7E+308
		StyleMapper.AppendLine(_panelForm.RichTextBox_Notes, _captions(34))
		' In the subgroup path, rows 1.._maxRows of _cellData are read directly, and the output
		' arrays are sized to _maxRows.
		If _parameters.InputType = 0 Then
			ReDim _objectListB(_parameters.SubgroupSize)
			_parameters.obscount = 0
			ReDim _subgroupResults(_maxRows)
			ReDim _seriesNames(_maxRows)
			ReDim _columnLabels(_maxRows)
			For row = 1 To _maxRows
				' The flags are recreated for each row, so a missing mark from the previous row
				' never carries over.
				ReDim _activeFlags(_parameters.SubgroupSize)
				' Every 1000 rows the loop checks for cancellation and writes the row number to
				' the notes box as progress.
				If (row Mod 1000 = 0) Then
					ChartHelpers.PollForCancel()
					StyleMapper.AppendLine(_panelForm.RichTextBox_Notes, StringTable.ReadString(1018429) & row)
				End If
				' MarkMissingCells fills _objectListB with the row's cells, fills _activeFlags
				' with per-column missing marks, and returns _levelC, which the code then treats
				' as a count of missing cells.
				ProcDataHelpers.MarkMissingCells(row, _parameters.SubgroupSize, _cellData, _activeFlags, _objectListB, _levelC)
				' A missing label cell is taken back out of the count, so a row without a label is
				' not penalised as missing data.
				If _levelC <> 0 Then
					If _parameters.LabelVar > 0 Then
						If _valueEntries(_labelIndex).IsMissing = True Then
							_levelC = _levelC - 1
						End If
					End If
				End If
				' The row is kept only while fewer cells are missing than there are subgroup
				' columns.
				If _levelC < _parameters.SubgroupSize Then
					_parameters.obscount += 1
					_pointIndex = _parameters.obscount
					_subgroupResults(_parameters.obscount).Row = row
					_subgroupResults(_parameters.obscount).Segment = -1
					' Every segment is tested, and the last one that starts at or before the row
					' decides. If the row is within that segment's end it gets +k, otherwise -k,
					' and -1 remains when no segment starts before it. For example, with segments
					' 1..10 and 21..30, row 25 gives 2, row 15 gives -1, and row 35 gives -2.
					For _heCount = 1 To _parameters.CalcRows.NumSegments
						If _parameters.CalcRows.rFirst(_heCount) <= row Then
							If row <= _parameters.CalcRows.RLast(_heCount) Then
								_subgroupResults(_parameters.obscount).Segment = _heCount
							Else
								_subgroupResults(_parameters.obscount).Segment = -_heCount
							End If
						End If
					Next _heCount
					' Only positive segments feed the per-segment sums below. Negative ones still
					' produce a plotted point.
					_chartColumn = _subgroupResults(_parameters.obscount).Segment
					_subgroupResults(_parameters.obscount).Missing = _levelC
					If _parameters.LabelVar > 0 Then
						' The label sits in the column after the subgroup columns, and the point
						' label in the one after that. An empty label falls back to the row
						' number.
						_chartLabel = CStr(_cellData(row, _parameters.SubgroupSize + 1))
						If _chartLabel > "" Then
							_seriesNames(_parameters.obscount) = ProcDataHelpers.FormatValue(_chartLabel, _loadFactors(1))
						Else
							_seriesNames(_parameters.obscount) = Format(row, "")
						End If
					Else
						_seriesNames(_parameters.obscount) = Format(row, "")
					End If
					If _parameters.PointLabelVar > 0 Then
						_chartLabel = CStr(_cellData(row, _parameters.SubgroupSize + 2))
						If _chartLabel > "" Then
							_columnLabels(_parameters.obscount) = ProcDataHelpers.FormatValue(_chartLabel, _partialFactors(1))
						Else
							_columnLabels(_parameters.obscount) = ""
						End If
					Else
						_columnLabels(_parameters.obscount) = ""
					End If
					' These are per-row accumulators: the count of present values, their running
					' sum, and the low/high pair whose difference becomes Range.
					_columnCount = 0
					_thicknessG = 0.0# : _biasD = 1.7E+308 : _biasC = -1.7E+308
					' RawData is sized for every column and then trimmed to the number of present
					' values, so present values are packed from index 1 with the missing columns
					' skipped.
					ReDim Preserve _subgroupResults(_pointIndex).RawData(_parameters.NumVars)
					For _heCount = 1 To _parameters.NumVars
						If _activeFlags(_heCount) = False Then
							_thicknessD = CDbl(_objectListB(_heCount))
							_vectorC(_heCount) = _thicknessD
							SpecialFunctions.AdjustLimit(_thicknessD, _rotation, _deflection)
							SpecialFunctions.AdjustLimit(_thicknessD, _biasD, _biasC)
							_thicknessG = _thicknessG + _vectorC(_heCount)
							_columnCount = _columnCount + 1
							_subgroupResults(_pointIndex).RawData(_columnCount) = _thicknessD
						End If
					Next _heCount
					_subgroupResults(_pointIndex).NumRawData = _columnCount
					ReDim Preserve _subgroupResults(_pointIndex).RawData(_columnCount)
					_subgroupResults(_pointIndex).Range = _biasC - _biasD
					' Per-segment sums: subgroup count, total values, sum of values (taken before
					' the division below), and sum of ranges. Later these give the grand mean and
					' the average range.
					If _chartColumn > 0 Then
						_parameters.Count(_chartColumn) += 1
						_indexTable(_chartColumn) += _columnCount
						_centerTable(_chartColumn, 1) += _thicknessG
						_forceVector(_chartColumn) += _subgroupResults(_pointIndex).Range
					End If
					_subgroupResults(_pointIndex).Count = _columnCount
					' xbar is the plain mean of the present values. For example, values 2, 4 and 6
					' give xbar 4.
					_thicknessG = _thicknessG / _columnCount
					_subgroupResults(_pointIndex).xbar = _thicknessG
					' The moving-average and EWMA fields start at the -1.7E+308 sentinel. The
					' individuals pass below treats that same value as absent.
					If _parameters.ShowMA = 1 Then
						_subgroupResults(_pointIndex).Ewmaxbar = -1.7E+308
						_subgroupResults(_pointIndex).ExLimits.Upper = -1.7E+308 : _subgroupResults(_pointIndex).ExLimits.Lower = -1.7E+308
					End If
					If _parameters.ShowEwmaXbar = 1 Then
						_subgroupResults(_pointIndex).Ewmaxbar = -1.7E+308
						_subgroupResults(_pointIndex).ExLimits.Upper = -1.7E+308 : _subgroupResults(_pointIndex).ExLimits.Lower = -1.7E+308
					End If
					If _parameters.ShowEwmaR = 1 Then
						_subgroupResults(_pointIndex).EwmaRbar = -1.7E+308
						_subgroupResults(_pointIndex).ErLimits.Upper = -1.7E+308 : _subgroupResults(_pointIndex).ErLimits.Lower = -1.7E+308
					End If
					SpecialFunctions.AdjustLimit(_subgroupResults(_pointIndex).Range, _minLower, _maxUpper)
					SpecialFunctions.AdjustLimit(_subgroupResults(_pointIndex).xbar, _thicknessI, _thicknessH)
					' mincount and _indexA keep the smallest and largest subgroup size per
					' segment, and MaxCount keeps the largest overall. MaxCount later selects the
					' constants and the individuals mode.
					If _columnCount > 0 And _chartColumn > 0 Then
						If _columnCount < _parameters.mincount(_chartColumn) Then _parameters.mincount(_chartColumn) = _columnCount
					End If
					If _columnCount > _parameters.MaxCount Then _parameters.MaxCount = _columnCount
					If _chartColumn > 0 AndAlso _columnCount > _indexA(_chartColumn) Then _indexA(_chartColumn) = _columnCount
					If _chartColumn > 0 Then _orderMap(_chartColumn) += 1
					' A spread is computed only for two or more values, and _groupMap counts such
					' subgroups per segment.
					If _columnCount > 1 Then
						If _chartColumn > 0 Then _groupMap(_chartColumn) += 1
						_pointCount = 0 : _subgroupResults(_pointIndex).SD = 0.0#
						For _heCount = 1 To _parameters.NumVars
							If _activeFlags(_heCount) = False Then
								_weightA = (_vectorC(_heCount) - _thicknessG)
								_weightA = _weightA * _weightA
								_subgroupResults(_pointIndex).SSTotal = _subgroupResults(_pointIndex).SSTotal + _weightA
								If _chartColumn > 0 Then
									_valuesA(_chartColumn) += _weightA
								End If
								_subgroupResults(_pointIndex).SD += _weightA
								' _pointCount skips the first present value, so SsTotalCount and
								' _valuesB grow by n-1 per subgroup. For example, four values add
								' 3. _valuesA and _valuesB therefore become the pooled sum of
								' squares and its degrees of freedom.
								If _pointCount = 1 Then
									_subgroupResults(_pointIndex).SsTotalCount += 1
									If _chartColumn > 0 Then
										_valuesB(_chartColumn) += 1
									End If
								End If
								_pointCount = 1
							End If
						Next _heCount
						' SD = Sqrt(SS/(n-1)). Values 2, 4 and 6 give SS 8 and SD Sqrt(8/2) = 2.
						' When all values are equal, SS is 0, and the subgroup is left out of
						' _valuesC, _valuesD and _weightVector.
						If _subgroupResults(_pointIndex).SD > 0.0# Then
							_subgroupResults(_pointIndex).SD = Sqrt(_subgroupResults(_pointIndex).SD / (_columnCount - 1))
							If _chartColumn > 0 Then
								' SD*SD*(n-1) restores SS, so _valuesC/_valuesD pools only the
								' subgroups with nonzero spread. _weightVector sums their SDs for
								' an average SD.
								_valuesC(_chartColumn) += _subgroupResults(_pointIndex).SD * _subgroupResults(_pointIndex).SD * (_columnCount - 1)
								_valuesD(_chartColumn) += (_columnCount - 1)
							End If
							SpecialFunctions.AdjustLimit(_subgroupResults(_pointIndex).SD, _epsilonValue, _sigmaValue)
							If _chartColumn > 0 Then _weightVector(_chartColumn) += _subgroupResults(_pointIndex).SD
						End If
					Else
						' For single-value subgroups the loop gathers n, the sum and the sum of
						' squares per segment for the individuals estimate. Only the first
						' column's flag and value are consulted.
						If _activeFlags(1) = False Then
							If _chartColumn > 0 Then
								_sampleValues(_chartColumn) += 1.0#
								_sampleLimits(_chartColumn) += _vectorC(1)
								_sampleWeights(_chartColumn) += _vectorC(1) * _vectorC(1)
							End If
						End If
					End If
				End If
			Next row
		Else
			' In the worksheet path, rows First..Last are read through the filter and the
			' inclusion test, and values are found through _valueEntries(k).VarNo rather than by
			' column position.
			ReDim _objectListB(_levelA)
			_parameters.obscount = 0
			ReDim _subgroupResults(_parameters.Last)
			ReDim _seriesNames(_parameters.Last)
			ReDim _columnLabels(_parameters.Last)
			For _currentRow = _parameters.First To _parameters.Last
				If (_currentRow Mod 1000 = 0) Then
					ChartHelpers.PollForCancel()
					StyleMapper.AppendLine(_panelForm.RichTextBox_Notes, StringTable.ReadString(570508) & _currentRow)
				End If
				If FilterEvaluator.CanShowRow(_currentRow, True) = True Then
					_isEnabled = CellClassifier.IsRowIncluded(_currentRow)
					If _isEnabled = True Then
						' LoadRowValuesOrBlank fills _objectListB by variable number and updates
						' the missing marks in _valueEntries. Missing label and point-label cells
						' are then removed from _levelC, as in the subgroup path.
						ProcDataHelpers.LoadRowValuesOrBlank(_currentRow, _labelIndex, _valueEntries, _objectListB, _levelC)
						If _levelC <> 0 Then
							If _parameters.LabelVar > 0 Then
								If _valueEntries(_indexD).IsMissing = True Then
									_levelC = _levelC - 1
								End If
							End If
							If _parameters.PointLabelVar > 0 Then
								If _valueEntries(_indexE).IsMissing = True Then
									_levelC = _levelC - 1
								End If
							End If
						End If
						' From here the logic mirrors the subgroup path, except that missing
						' status comes from _valueEntries and the labels come from the LabelVar
						' and PointLabelVar positions.
						If _levelC < _parameters.NumVars Then
							_parameters.obscount += 1
							_pointIndex = _parameters.obscount
							_subgroupResults(_parameters.obscount).Row = _currentRow
							_subgroupResults(_parameters.obscount).Segment = -1
							For _heCount = 1 To _parameters.CalcRows.NumSegments
								If _parameters.CalcRows.rFirst(_heCount) <= _currentRow Then
									If _currentRow <= _parameters.CalcRows.RLast(_heCount) Then
										_subgroupResults(_parameters.obscount).Segment = _heCount
									Else
										_subgroupResults(_parameters.obscount).Segment = -_heCount
									End If
								End If
							Next _heCount
							_chartColumn = _subgroupResults(_parameters.obscount).Segment
							_subgroupResults(_parameters.obscount).Missing = _levelC
							If _parameters.LabelVar > 0 Then
								_chartLabel = CStr(_objectListB(_parameters.LabelVar))
								If _chartLabel > "" Then
									_seriesNames(_parameters.obscount) = ProcDataHelpers.FormatValue(_chartLabel, _loadFactors(1))
								Else
									_seriesNames(_parameters.obscount) = Format(_currentRow, "")
								End If
							Else
								_seriesNames(_parameters.obscount) = Format(_currentRow, "")
							End If
							If _parameters.PointLabelVar > 0 Then
								_chartLabel = CStr(_objectListB(_parameters.PointLabelVar))
								If _chartLabel > "" Then
									_columnLabels(_parameters.obscount) = ProcDataHelpers.FormatValue(_chartLabel, _partialFactors(1))
								Else
									_columnLabels(_parameters.obscount) = ""
								End If
							Else
								_columnLabels(_parameters.obscount) = ""
							End If
							_columnCount = 0
							_thicknessG = 0.0# : _biasD = 1.7E+308 : _biasC = -1.7E+308
							ReDim Preserve _subgroupResults(_pointIndex).RawData(_parameters.NumVars)
							For _heCount = 1 To _parameters.NumVars
								' Values are packed into RawData in variable order, skipping
								' missing variables.
								If _valueEntries(_heCount).IsMissing = False Then
									_thicknessD = CDbl(_objectListB(_valueEntries(_heCount).VarNo))
									_vectorC(_heCount) = _thicknessD
									SpecialFunctions.AdjustLimit(_thicknessD, _rotation, _deflection)
									SpecialFunctions.AdjustLimit(_thicknessD, _biasD, _biasC)
									_thicknessG = _thicknessG + _vectorC(_heCount)
									_columnCount += 1
									_subgroupResults(_pointIndex).RawData(_columnCount) = _thicknessD
								End If
							Next _heCount
							_subgroupResults(_pointIndex).NumRawData = _columnCount
							ReDim Preserve _subgroupResults(_pointIndex).RawData(_columnCount)
							_subgroupResults(_pointIndex).Range = _biasC - _biasD
							If _chartColumn > 0 Then
								_parameters.Count(_chartColumn) += 1
								_indexTable(_chartColumn) += _columnCount
								_centerTable(_chartColumn, 1) += _thicknessG
								_forceVector(_chartColumn) += _subgroupResults(_pointIndex).Range
							End If
							_subgroupResults(_pointIndex).Count = _columnCount
							_thicknessG = _thicknessG / _columnCount
							_subgroupResults(_pointIndex).xbar = _thicknessG
							If _parameters.ShowMA = 1 Then
								_subgroupResults(_pointIndex).Ewmaxbar = -1.7E+308
								_subgroupResults(_pointIndex).ExLimits.Upper = -1.7E+308 : _subgroupResults(_pointIndex).ExLimits.Lower = -1.7E+308
							End If
							If _parameters.ShowEwmaXbar = 1 Then
								_subgroupResults(_pointIndex).Ewmaxbar = -1.7E+308
								_subgroupResults(_pointIndex).ExLimits.Upper = -1.7E+308 : _subgroupResults(_pointIndex).ExLimits.Lower = -1.7E+308
							End If
							If _parameters.ShowEwmaR = 1 Then
								_subgroupResults(_pointIndex).EwmaRbar = -1.7E+308
								_subgroupResults(_pointIndex).ErLimits.Upper = -1.7E+308 : _subgroupResults(_pointIndex).ErLimits.Lower = -1.7E+308
							End If
							SpecialFunctions.AdjustLimit(_subgroupResults(_pointIndex).Range, _minLower, _maxUpper)
							SpecialFunctions.AdjustLimit(_subgroupResults(_pointIndex).xbar, _thicknessI, _thicknessH)
							If _columnCount > 0 And _chartColumn > 0 Then
								If _columnCount < _parameters.mincount(_chartColumn) Then _parameters.mincount(_chartColumn) = _columnCount
							End If
							If _columnCount > _parameters.MaxCount Then _parameters.MaxCount = _columnCount
							If _chartColumn > 0 AndAlso _columnCount > _indexA(_chartColumn) Then _indexA(_chartColumn) = _columnCount
							If _chartColumn > 0 Then _orderMap(_chartColumn) += 1
							' This is the same n-1 counting and pooled-sum logic as in the
							' subgroup path.
							If _columnCount > 1 Then
								If _chartColumn > 0 Then _groupMap(_chartColumn) += 1
								_pointCount = 0 : _subgroupResults(_pointIndex).SD = 0.0#
								For _heCount = 1 To _parameters.NumVars
									If _valueEntries(_heCount).IsMissing = False Then
										_weightA = (_vectorC(_heCount) - _thicknessG)
										_weightA = _weightA * _weightA
										_subgroupResults(_pointIndex).SSTotal = _subgroupResults(_pointIndex).SSTotal + _weightA
										If _chartColumn > 0 Then
											_valuesA(_chartColumn) += _weightA
										End If
										_subgroupResults(_pointIndex).SD += _weightA
										If _pointCount = 1 Then
											_subgroupResults(_pointIndex).SsTotalCount += 1
											If _chartColumn > 0 Then
												_valuesB(_chartColumn) += 1
											End If
										End If
										_pointCount = 1
									End If
								Next _heCount
								If _subgroupResults(_pointIndex).SD > 0.0# Then
									_subgroupResults(_pointIndex).SD = Sqrt(_subgroupResults(_pointIndex).SD / (_columnCount - 1))
									If _chartColumn > 0 Then
										_valuesC(_chartColumn) += _subgroupResults(_pointIndex).SD * _subgroupResults(_pointIndex).SD * (_columnCount - 1)
										_valuesD(_chartColumn) += (_columnCount - 1)
									End If
									SpecialFunctions.AdjustLimit(_subgroupResults(_pointIndex).SD, _epsilonValue, _sigmaValue)
									If _chartColumn > 0 Then _weightVector(_chartColumn) += _subgroupResults(_pointIndex).SD
								End If
							Else
								If _valueEntries(1).IsMissing = False Then
									If _chartColumn > 0 Then
										_sampleValues(_chartColumn) += 1.0#
										_sampleLimits(_chartColumn) += _vectorC(1)
										_sampleWeights(_chartColumn) += _vectorC(1) * _vectorC(1)
									End If
								End If
							End If
						End If
					End If 'their is good data
				End If 'is it a good row
			Next _currentRow
		End If
		' For footers, each segment records its first and last observed row, counting
		' negative-segment points through Abs. The first row is seeded with Last so that any real
		' row lowers it. For example, points at rows 22, 25 and 31 (the last one marked -2) give
		' 22 and 31 for segment 2.
		If _drawFooters <> 0 Then
			ReDim _subgroupNumbers(_endRow)
			For _chartColumn = 1 To _endRow
				_subgroupNumbers(_chartColumn) = _parameters.Last
			Next _chartColumn
			ReDim _boundaryNodes(_endRow)
			For _pointIndex = 1 To _parameters.obscount
				_chartColumn = Abs(_subgroupResults(_pointIndex).Segment)
				If _chartColumn > 0 Then
					_currentRow = _subgroupResults(_pointIndex).Row
					If _currentRow > _boundaryNodes(_chartColumn) Then _boundaryNodes(_chartColumn) = _currentRow
					If _currentRow < _subgroupNumbers(_chartColumn) Then _subgroupNumbers(_chartColumn) = _currentRow
				End If
			Next _pointIndex
		End If
		ChartHelpers.PollForCancel()

		' The build aborts when no observation or no value was found.
		If _parameters.MaxCount <= 0 Or _parameters.obscount < 1 Then _errorText = _captions(117) : Exit Sub
		' _subgroupResults is trimmed to the kept observations, so later loops can run
		' 1..obscount.
		ReDim Preserve _subgroupResults(_parameters.obscount)
		For _chartColumn = 1 To _endRow
			' The constants depend on the largest subgroup size, not on each segment's sizes.
			' Individuals (MaxCount 1) use the size-2 constants, which match the two-point moving
			' range built below.
			If _parameters.MaxCount > 1 Then
				_poissonRatio = DistributionFunctions.CriticalValueLookup(_parameters.MaxCount, _countWeights)
				_d3Constant = DistributionFunctions.ApproximateCriticalValue(_parameters.MaxCount, _divisorTable)
				_bottomThickness = DistributionFunctions.GammaRatioScale(_parameters.MaxCount)
				_parameters.MeanFactorF1 = DistributionFunctions.SqrtOneMinusSquare(_parameters.MaxCount, _bottomThickness)
			Else
				_poissonRatio = DistributionFunctions.CriticalValueLookup(2, _countWeights)
				_d3Constant = DistributionFunctions.ApproximateCriticalValue(2, _divisorTable)
				_bottomThickness = DistributionFunctions.GammaRatioScale(2)
				_parameters.MeanFactorF1 = DistributionFunctions.SqrtOneMinusSquare(2, _bottomThickness)
			End If
			' The pooled variance needs more than one degree of freedom in total. Otherwise it and
			' the pooled sigma are zeroed.
			If _valuesB(_chartColumn) > 1.0# Then
				_lengthVector(_chartColumn) = _valuesA(_chartColumn) / _valuesB(_chartColumn)
				If _modeIndex = 1 AndAlso _valuesD(_chartColumn) > 0.0# Then _dampingMatrix(_chartColumn, 1) = Sqrt(_valuesC(_chartColumn) / _valuesD(_chartColumn))
			Else
				_lengthVector(_chartColumn) = 0.0#
				_dampingMatrix(_chartColumn, 1) = 0.0#
			End If
			' With single values the range chart is switched off and moving ranges are built
			' between consecutive non-sentinel means. For example, means 5, 8 and 6 give ranges
			' absent, 3 and 2, so _scaleValue is 2.5. These ranges span all observations, so each
			' segment gets the same average.
			If _parameters.MaxCount = 1 Then
				_parameters.RangeChart = 0
				StyleMapper.AppendLine(_panelForm.RichTextBox_Notes, _captions(133))
				_sampleCount = 0 : _timeInterval = 0.0# : _majorTick = -1.7E+308
				For _pointIndex = 1 To _parameters.obscount
					If (_pointIndex Mod 1000 = 0) Then
						ChartHelpers.PollForCancel()
						StyleMapper.AppendLine(_panelForm.RichTextBox_Notes, StringTable.ReadString(570508) & _pointIndex)
					End If
					_forceB = _subgroupResults(_pointIndex).xbar
					If _majorTick <> -1.7E+308 And _forceB <> -1.7E+308 Then
						_sampleCount = _sampleCount + 1
						_subgroupResults(_pointIndex).Range = Abs(_majorTick - _forceB)
						SpecialFunctions.AdjustLimit(_subgroupResults(_pointIndex).Range, _minLower, _maxUpper)
						_timeInterval += _subgroupResults(_pointIndex).Range
					Else
						_subgroupResults(_pointIndex).Range = -1.7E+308
					End If
					If _forceB <> -1.7E+308 Then _majorTick = _forceB
				Next _pointIndex
				ChartHelpers.PollForCancel()
				If _sampleCount > 0 Then
					_scaleValue = _timeInterval / _sampleCount
				Else : _scaleValue = 0.0#
				End If
			End If
			' The grand mean is the sum of all values divided by the count of all values, not a
			' mean of means. For example, subgroups {2,4,6} and {3,5} give 20/5 = 4.
			If _indexTable(_chartColumn) > 0 Then
				_matrixA(_chartColumn, 1) = _centerTable(_chartColumn, 1) / _indexTable(_chartColumn)
				_matrixA(_chartColumn, 2) = _matrixA(_chartColumn, 1)
				_matrixA(_chartColumn, 3) = _matrixA(_chartColumn, 1)
			End If
			' For real subgroups, column 2 gets the average range and column 3 the average SD.
			' Both divide by every subgroup in the segment, including those that added no SD.
			' Column 1 takes the pooled sigma.
			If _parameters.Count(_chartColumn) > 0 Then
				If _parameters.MaxCount > 1 Then
					_massMatrix(_chartColumn, 2) = _forceVector(_chartColumn) / _parameters.Count(_chartColumn)
					_massMatrix(_chartColumn, 3) = _massMatrix(_chartColumn, 2)
					_massMatrix(_chartColumn, 1) = _massMatrix(_chartColumn, 2)
					_flexibilityMatrix(_chartColumn, 3) = _weightVector(_chartColumn) / _parameters.Count(_chartColumn)
					_flexibilityMatrix(_chartColumn, 2) = _flexibilityMatrix(_chartColumn, 3)
					_flexibilityMatrix(_chartColumn, 1) = _dampingMatrix(_chartColumn, 1)
				Else
					' For individuals, the average moving range fills all three range columns, and
					' the SD is rebuilt from the sums.
					_massMatrix(_chartColumn, 2) = _scaleValue
					_massMatrix(_chartColumn, 3) = _scaleValue
					_massMatrix(_chartColumn, 1) = _scaleValue
					_flexibilityMatrix(_chartColumn, 3) = 0.0#
					_flexibilityMatrix(_chartColumn, 2) = 0.0#
					If _sampleValues(_chartColumn) > 1.0# Then
						_sampleLimits(_chartColumn) = _sampleLimits(_chartColumn) / _sampleValues(_chartColumn)
						' s² = (Σx² - n·x̄²)/(n-1). For 2, 4 and 6 that is (56-48)/2 = 4, so s =
						' 2. Rounding can push the result slightly below zero, hence the clamp.
						_flexibilityMatrix(_chartColumn, 1) = (_sampleWeights(_chartColumn) - (_sampleLimits(_chartColumn) * _sampleLimits(_chartColumn) * _sampleValues(_chartColumn))) / (_sampleValues(_chartColumn) - 1.0#)
						If _flexibilityMatrix(_chartColumn, 1) < 0.0# Then _flexibilityMatrix(_chartColumn, 1) = 0.0#
						_flexibilityMatrix(_chartColumn, 1) = Sqrt(_flexibilityMatrix(_chartColumn, 1))
						_loadFactorA = DistributionFunctions.GammaRatioScale(_sampleValues(_chartColumn))
						_dampingMatrix(_chartColumn, 1) = _flexibilityMatrix(_chartColumn, 1) / _loadFactorA
					End If
				End If
			End If
			' _chartKind picks which estimate column the mode-1 pass uses. It is recomputed for
			' each segment, but it depends only on _countB and RangeChart.
			Select Case _countB
				Case 0
					If _parameters.RangeChart = 0 Then
						_chartKind = 2
					Else : _chartKind = 3
					End If
				Case 1
					_chartKind = 1
				Case 2, 3
					_chartKind = 0
			End Select
			_baseThickness = _bottomThickness
			_parameters.MeanFactorD3 = _d3Constant
			_spanBase = _poissonRatio
			' Column 0 holds a fixed or staged sigma. It is 0 when _iterationLimit is 0,
			' FixedSigma when StageType is 0, and otherwise the per-segment value, with segments
			' past _flagB reusing _elementValues(_flagB). For example, _flagB 2 and segment 4 read
			' element 2.
			If _modeIndex = 1 Then
				If _iterationLimit = 0 Then
					_dampingMatrix(_chartColumn, 0) = 0.0#
				ElseIf _parameters.StageType = 0 Then
					_dampingMatrix(_chartColumn, 0) = _parameters.FixedSigma
				Else
					If _chartColumn <= _flagB Then
						_dampingMatrix(_chartColumn, 0) = _elementValues(_chartColumn)
					Else
						_dampingMatrix(_chartColumn, 0) = _elementValues(_flagB)
					End If
				End If
			End If
			' The fixed sigma is scaled into the range and SD forms with the same constants that
			' the data-based columns are divided by.
			_massMatrix(_chartColumn, 0) = _dampingMatrix(_chartColumn, 0) * _spanBase
			If _flagD = 1 Then
				_flexibilityMatrix(_chartColumn, 0) = _dampingMatrix(_chartColumn, 0)
			Else
				_flexibilityMatrix(_chartColumn, 0) = _dampingMatrix(_chartColumn, 0) * _baseThickness
			End If
			' Column 0 of the mean works like the sigma case: 0 without a fixed mean, fixedxbar
			' for a single stage, or _nodalValues clamped at _flagA.
			If _modeIndex = 1 Then
				If _parameters.FixedMeanInt = 0 Then
					_matrixA(_chartColumn, 0) = 0.0#
				ElseIf _parameters.StageType = 0 Then
					_matrixA(_chartColumn, 0) = _parameters.fixedxbar
				Else
					If _chartColumn <= _flagA Then
						_matrixA(_chartColumn, 0) = _nodalValues(_chartColumn)
					Else
						_matrixA(_chartColumn, 0) = _nodalValues(_flagA)
					End If
				End If
			End If
			ChartHelpers.PollForCancel()
			' Column 0 is copied first and columns 1..3 below. The grand-mean sums in _centerTable
			' column 1 were already read into _matrixA above, so overwriting them here is safe
			' only in this order.
			_bandMatrix(_chartColumn, 0) = _dampingMatrix(_chartColumn, 0)
			_centerValues(_chartColumn, 0) = _massMatrix(_chartColumn, 0)
			_influenceMatrix(_chartColumn, 0) = _flexibilityMatrix(_chartColumn, 0)
			_centerTable(_chartColumn, 0) = _matrixA(_chartColumn, 0)
			' Sigma estimates from the average range and the average SD. For example, an average
			' range of 4 with _spanBase 2 gives 2.
			_dampingMatrix(_chartColumn, 2) = _massMatrix(_chartColumn, 2) / _spanBase
			_dampingMatrix(_chartColumn, 3) = _flexibilityMatrix(_chartColumn, 3) / _baseThickness
			' For individuals, column 1 was already set from the sample SD, so it is left alone.
			If _parameters.MaxCount > 1 Then
				_dampingMatrix(_chartColumn, 1) = _flexibilityMatrix(_chartColumn, 1)
			End If

			For _heCount = 1 To 3
				_bandMatrix(_chartColumn, _heCount) = _dampingMatrix(_chartColumn, _heCount)
				_influenceMatrix(_chartColumn, _heCount) = _flexibilityMatrix(_chartColumn, _heCount)
				_centerTable(_chartColumn, _heCount) = _matrixA(_chartColumn, _heCount)
				_centerValues(_chartColumn, _heCount) = _massMatrix(_chartColumn, _heCount)
			Next _heCount
		Next _chartColumn
		' In mode 1, column 0 is replaced by the sigma of the chosen kind. The mean becomes the
		' grand mean unless a fixed mean is requested.
		If _modeIndex = 1 Then
			For _chartColumn = 1 To _endRow
				_dampingMatrix(_chartColumn, 0) = _bandMatrix(_chartColumn, _chartKind)
				If _parameters.FixedMeanInt = 0 Then
					_matrixA(_chartColumn, 0) = _centerTable(_chartColumn, 1)
				Else
					_matrixA(_chartColumn, 0) = _centerTable(_chartColumn, 0)
				End If
			Next _chartColumn
		End If
		' In mode 2 with several segments, an entry is appended at each change of Segment, holding
		' the index of the last observation before the change. A negative segment value also
		' counts as a change.
		If _modeIndex = 2 Then
			If _endRow > 1 Then
				segment = 1
				For obsIndex = 1 To _parameters.obscount
					If _subgroupResults(obsIndex).Segment <> segment Then
						lastObs = obsIndex - 1
						_sourceName = _sourceName & StringTable.ReadString(50523) & lastObs.ToString() & GlobalSettings.PrinterName & StringTable.ReadString(20641)
						segment = _subgroupResults(obsIndex).Segment
					End If
				Next obsIndex
			Else
				_sourceName = ""
			End If
		End If
		' The moving-average and EWMA extremes are reset to opposite sentinels before the limit
		' routines run.
		_parameters.MAmin = 1.7E+308
		_parameters.MAmax = -1.7E+308
		_parameters.xewmamin = 1.7E+308
		_parameters.xewmamax = -1.7E+308
		_parameters.REWMAmin = 1.7E+308
		_parameters.REWMAmax = -1.7E+308
		' ChartType is set before each run-exception count, so each call sees a different value.
		' Keep each assignment paired with its call, and keep ComputeLimits last.
		_patternIndex = 1
		_parameters.ChartType = 1
		ComputeXLimits()
		CountRunExceptions()
		_parameters.ChartType = 0
		ComputeEnvelopes()
		CountRunExceptions()
		ComputeLimits()
	End Sub

End Class
End Namespace
