' Builds the per-segment statistics for an X-bar style control chart from either a grid of
' subgroup columns or one table row per observation. BuildChart first merges the calc and chart
' row ranges. It then walks the input once, filling _subgroups with each kept row's values, mean,
' range and standard deviation while adding per-segment totals into arrays indexed by segment
' number. Those totals become center values and sigma estimates in four-column matrices, and one
' column is chosen before control passes to ComputeXbarBounds, ComputeChartLimits,
' CountRunExceptions and CalculateLimits. The value 1.7E+308 and its negative serve throughout as
' the no-value marker and as seeds for running minimums and maximums.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Namespace Reporting
	Partial Friend NotInheritable Class ChartLayoutState
		
		''' <summary>
		''' Loop counters _chartIndex, _pageNumber, _lineWidth and _modelTermCount are class fields
		''' reused by several loops here, so after the method they hold whatever the last loop left.
		''' Both early exits set _errorMessage and skip every limit calculation.
		''' </summary>
		Private Sub BuildChart()
			
			' d, e and g serve only the segment-title loop near the end; i walks grid rows in the
			' subgroup branch.
			Dim d, e, g, i As Integer
			
			' Both ranges are resolved against the same RowStop. First and Last then become their
			' union, so loading covers every row either range needs. Example: calc rows 5-40 and
			' chart rows 1-30 give First 1 and Last 40.
			ControlChartRules.SetRowRange(_xbarParams.RowStop, _xbarParams.CalcRows)
			ControlChartRules.SetRowRange(_xbarParams.RowStop, _xbarParams.ChartRows)
			
			_xbarParams.First = _xbarParams.CalcRows.First
			_xbarParams.Last = _xbarParams.CalcRows.Last
			
			If (_xbarParams.ChartRows.Last > _xbarParams.Last) Then
				_xbarParams.Last = _xbarParams.ChartRows.Last
			End If
			If (_xbarParams.ChartRows.First < _xbarParams.First) Then
				_xbarParams.First = _xbarParams.ChartRows.First
			End If
			
			' A merged span whose Last is not above First, such as a single row, counts as too
			' little data.
			If (_xbarParams.Last <= _xbarParams.First) Then
				_errorMessage = _messages(116)
				Exit Sub
			End If
			
			' In subgroup input the subgroup columns become the variables, so NumVars must be set
			' before the arrays below are sized from it.
			If (_xbarParams.InputType = 0) Then
				CalculateSubgroups()
				BuildSubgroupTable()
				_xbarParams.NumVars = _xbarParams.SubgroupSize
			End If
			
			' One chart per calc segment. Per-segment arrays are indexed 1 to _chartCount, and row
			' 0 is not used.
			_chartCount = _xbarParams.CalcRows.NumSegments
			
			ReDim _tickPositions(_chartCount)
			ReDim _rulerPositions(_chartCount)
			ReDim _rulerValues(_chartCount)
			ReDim _cellOrder(_chartCount)
			ReDim _rawValues(_chartCount)
			' Four-column matrices keep column 0 for a given value and columns 1 to 3 for values
			' from the data. For the sigma matrix _lowerMatrix these columns are pooled or
			' individual, range-based and SD-based.
			ReDim _centerMatrix(_chartCount, 3)
			ReDim _correlationMatrix(_chartCount, 3)
			ReDim _residualMatrix(_chartCount, 3)
			ReDim _rulerLengths(_chartCount)
			ReDim _altCenterMatrix(_chartCount, 3)
			ReDim _smoothedMatrix(_chartCount, 3)
			ReDim _transformedMatrix(_chartCount, 3)
			ReDim _pointMatrix(_chartCount, 3)
			ReDim _upperMatrix(_chartCount, 3)
			ReDim _distanceSeries(_chartCount)
			ReDim _xCoordinates(_chartCount)
			ReDim _yCoordinates(_chartCount)
			
			' _lowerMatrix and _valueMatrix are reallocated here only when _degreesOfFreedom is 1;
			' any other setting keeps the arrays they already hold.
			If (_degreesOfFreedom = 1) Then
				ReDim _lowerMatrix(_chartCount, 3)
				ReDim _valueMatrix(_chartCount, 3)
			End If
			
			ReDim _weightValues(_chartCount)
			ReDim _zCoordinates(_chartCount)
			ReDim _meanTable(_chartCount, 3)
			ReDim _valueTransformMatrix(_chartCount, 3)
			ReDim _selectedRows(_chartCount)
			ReDim _selectedColumns(_chartCount)
			' _valueBounds is scratch space for one row's values, indexed by variable position.
			ReDim _valueBounds(_xbarParams.NumVars)
			ReDim _xbarParams.mincount(_chartCount)
			ReDim _xbarParams.XCenter(_chartCount)
			ReDim _xbarParams.XSigma(_chartCount)
			ReDim _xbarParams.arbar(_chartCount)
			ReDim _xbarParams.axbar(_chartCount)
			ReDim _xbarParams.brbar(_chartCount)
			ReDim _xbarParams.ScaledXBarHigh(_chartCount)
			ReDim _xbarParams.rcenter(_chartCount)
			ReDim _xbarParams.rsigma(_chartCount)
			ReDim _xbarParams.Mean(_chartCount)
			ReDim _xbarParams.Sigma(_chartCount)
			ReDim _xbarParams.capcount(_chartCount)
			ReDim _xbarParams.cl3Lower(_chartCount)
			ReDim _xbarParams.cl3upper(_chartCount)
			ReDim _xbarParams.cl4lower(_chartCount)
			ReDim _xbarParams.cl4upper(_chartCount)
			ReDim _xbarParams.PrcntUs(_chartCount)
			ReDim _xbarParams.PrcntLs(_chartCount)
			ReDim _xbarParams.LimitBins(_chartCount, 7)
			ReDim _xbarParams.bincount(_chartCount, 7)
			ReDim _xbarParams.CpkFirst(_chartCount)
			ReDim _xbarParams.CpkSecond(_chartCount)
			ReDim _xbarParams.cpk(_chartCount)
			ReDim _xbarParams.CapabilityCp(_chartCount)
			ReDim _xbarParams.ztarget(_chartCount)
			ReDim _xbarParams.zlower(_chartCount)
			ReDim _xbarParams.zupper(_chartCount)
			ReDim _xbarParams.cpLower(_chartCount)
			ReDim _xbarParams.cpUpper(_chartCount)
			ReDim _xbarParams.cpkLower(_chartCount)
			ReDim _xbarParams.cpkUpper(_chartCount)
			ReDim _xbarParams.Freq(_chartCount, 10)
			ReDim _xbarParams.xbarLow(_chartCount)
			ReDim _xbarParams.xbarUp(_chartCount)
			ReDim _xbarParams.sbarLow(_chartCount)
			ReDim _xbarParams.sbarUp(_chartCount)
			ReDim _xbarParams.rbarLow(_chartCount)
			ReDim _xbarParams.rbarUp(_chartCount)
			ReDim _xbarParams.Count(_chartCount)
			ReDim _clusterIndices(_chartCount)
			ReDim _sortOrder(_chartCount)
			ReDim _rankOrder(_chartCount)
			
			_tableColumnCount = 1000
			_brightnessLevel = 0
			ReDim _valueSeries(_tableColumnCount)
			
			' Running minimum/maximum pairs start at opposite extremes: (_bottomOffset, _maxUpper)
			' for ranges, (_valueRatio, _valueOffsetY) for means, and (_transformOffset,
			' _transformScale) for standard deviations.
			_bottomOffset = 1.7E+308
			_maxUpper = -1.7E+308
			_valueRatio = _bottomOffset
			_valueOffsetY = _maxUpper
			_transformOffset = 1.7E+308
			_transformScale = -1.7E+308
			
			' mincount starts at NumVars, the most values a subgroup can hold, so each kept
			' subgroup can only lower it.
			For _chartIndex = 1 To _chartCount
				_xbarParams.mincount(_chartIndex) = _xbarParams.NumVars
			Next _chartIndex
			
			_xbarParams.MaxCount = 0
			' This pair tracks the minimum and maximum over every individual value across all
			' rows.
			_effectSize = -1.7E+308
			_alphaLevel = 1.7E+308
			StyleMapper.AppendLine(_panel.RichTextBox_Notes, _messages(34))
			
			If (_xbarParams.InputType = 0) Then
				
				' _valueRecords and _isSelectedFlags are indexed by subgroup column.
				' _isSelectedFlags is reallocated for each row, so no flag carries over between
				' rows.
				ReDim _valueRecords(_xbarParams.SubgroupSize)
				_xbarParams.obscount = 0
				
				ReDim _subgroups(_qcSampleSize)
				ReDim _pointLabels(_qcSampleSize)
				ReDim _labelTexts(_qcSampleSize)
				
				For i = 1 To _qcSampleSize
					
					ReDim _isSelectedFlags(_xbarParams.SubgroupSize)
					
					' Every 1000 rows the loop checks for cancellation and appends a progress note
					' with the row number.
					If (i Mod 1000 = 0) Then
						ChartHelpers.PollForCancel()
						StyleMapper.AppendLine(_panel.RichTextBox_Notes, StringTable.ReadString(1018429) & CStr(i))
					End If
					
					' The code below treats _headerRowIndex as the row's count of missing cells,
					' and a True flag as a missing column.
					ProcDataHelpers.MarkMissingCells(i, _xbarParams.SubgroupSize, _cellGrid, _isSelectedFlags, _valueRecords, _headerRowIndex)
					
					' A missing label cell is not a missing measurement, so it is taken back out
					' of the count.
					If (_headerRowIndex <> 0 AndAlso _xbarParams.LabelVar > 0 AndAlso _valueEntries(_activeIndex).IsMissing) Then
						_headerRowIndex -= 1
					End If
					
					' A row is kept only when fewer than SubgroupSize cells are missing. obscount
					' is a packed index into _subgroups, so skipped rows leave no gaps.
					If (_headerRowIndex < _xbarParams.SubgroupSize) Then
						
						_xbarParams.obscount += 1
						
						_lineWidth = _xbarParams.obscount
						
						_subgroups(_xbarParams.obscount).Row = i
						_subgroups(_xbarParams.obscount).Segment = -1
						
						' The Segment value comes from the last segment whose first row is at or
						' before this row. It is positive when the row lies inside that segment,
						' negative when the row is past its end, and -1 when the row precedes
						' every segment. Example: with segment 1 = rows 1-10 and segment 2 = rows
						' 20-30, row 25 gets 2, row 15 gets -1 and row 35 gets -2. Only a positive
						' segment feeds the per-chart sums below.
						For _pageNumber = 1 To _xbarParams.CalcRows.NumSegments
							
							If (_xbarParams.CalcRows.rFirst(_pageNumber) <= i) Then
								If (i <= _xbarParams.CalcRows.RLast(_pageNumber)) Then
									_subgroups(_xbarParams.obscount).Segment = _pageNumber
								Else
									_subgroups(_xbarParams.obscount).Segment = -_pageNumber
								End If
							End If
							
						Next _pageNumber
						
						_chartIndex = _subgroups(_xbarParams.obscount).Segment
						
						_subgroups(_xbarParams.obscount).Missing = _headerRowIndex
						
						' Labels come from the two columns after the subgroup columns. An empty
						' label falls back to the row number, and an empty point text falls back
						' to "".
						If (_xbarParams.LabelVar > 0) Then
							_chartTitle = CStr(_cellGrid(i, _xbarParams.SubgroupSize + 1))
							If (_chartTitle > "") Then
								_pointLabels(_xbarParams.obscount) = ProcDataHelpers.FormatValue(_chartTitle, _labelVarFactors(1))
							Else
								_pointLabels(_xbarParams.obscount) = Format(i, "")
							End If
						Else
							_pointLabels(_xbarParams.obscount) = Format(i, "")
						End If
						If (_xbarParams.PointLabelVar > 0) Then
							_chartTitle = CStr(_cellGrid(i, _xbarParams.SubgroupSize + 2))
							If (_chartTitle > "") Then
								_labelTexts(_xbarParams.obscount) = ProcDataHelpers.FormatValue(_chartTitle, _pointLabelVarFactors(1))
							Else
								_labelTexts(_xbarParams.obscount) = ""
							End If
						Else
							_labelTexts(_xbarParams.obscount) = ""
						End If
						
						' Per-row accumulators: _seriesCount counts the values present,
						' _valueOffsetX holds their sum and later their mean, and
						' _valueRate/_valueProduct hold the row's minimum and maximum.
						_seriesCount = 0
						_valueOffsetX = 0.0#
						_valueRate = 1.7E+308
						_valueProduct = -1.7E+308
						
						' RawData is sized for every variable, filled with the present values
						' packed from index 1, then trimmed to the count found. Example: values 3,
						' missing, 7 leave RawData(1)=3, RawData(2)=7 and NumRawData 2.
						ReDim Preserve _subgroups(_lineWidth).RawData(_xbarParams.NumVars)
						
						For _pageNumber = 1 To _xbarParams.NumVars
							
							If (Not _isSelectedFlags(_pageNumber)) Then
								_valueMin = CDbl(_valueRecords(_pageNumber))
								_valueBounds(_pageNumber) = _valueMin
								SpecialFunctions.AdjustLimit(_valueMin, _alphaLevel, _effectSize)
								SpecialFunctions.AdjustLimit(_valueMin, _valueRate, _valueProduct)
								_valueOffsetX += _valueBounds(_pageNumber)
								_seriesCount += 1
								_subgroups(_lineWidth).RawData(_seriesCount) = _valueMin
							End If
							
						Next _pageNumber                        '  End of loop through NumVars
						
						_subgroups(_lineWidth).NumRawData = _seriesCount
						ReDim Preserve _subgroups(_lineWidth).RawData(_seriesCount)
						' Range is the maximum minus the minimum of the present values, so a
						' single value gives 0.
						_subgroups(_lineWidth).Range = _valueProduct - _valueRate
						
						' Per-segment totals are the subgroup count, value count, value sum and
						' range sum. They are later divided into the grand mean and the average
						' range.
						If (_chartIndex > 0) Then
							_xbarParams.Count(_chartIndex) += 1
							_cellOrder(_chartIndex) += _seriesCount
							_meanTable(_chartIndex, 1) += _valueOffsetX
							_rawValues(_chartIndex) += _subgroups(_lineWidth).Range
						End If
						
						_subgroups(_lineWidth).Count = _seriesCount
						' The mean is taken over present values only, so a subgroup with missing
						' cells is averaged over fewer values.
						_valueOffsetX /= _seriesCount
						_subgroups(_lineWidth).xbar = _valueOffsetX
						
						' Moving-average and EWMA fields start here at the no-value marker.
						If (_xbarParams.ShowMA = 1) Then
							_subgroups(_lineWidth).Ewmaxbar = -1.7E+308
							_subgroups(_lineWidth).ExLimits.Upper = -1.7E+308
							_subgroups(_lineWidth).ExLimits.Lower = -1.7E+308
						End If
						If (_xbarParams.ShowEwmaXbar = 1) Then
							_subgroups(_lineWidth).Ewmaxbar = -1.7E+308
							_subgroups(_lineWidth).ExLimits.Upper = -1.7E+308
							_subgroups(_lineWidth).ExLimits.Lower = -1.7E+308
						End If
						If (_xbarParams.ShowEwmaR = 1) Then
							_subgroups(_lineWidth).EwmaRbar = -1.7E+308
							_subgroups(_lineWidth).ErLimits.Upper = -1.7E+308
							_subgroups(_lineWidth).ErLimits.Lower = -1.7E+308
						End If
						
						SpecialFunctions.AdjustLimit(_subgroups(_lineWidth).Range, _bottomOffset, _maxUpper)
						SpecialFunctions.AdjustLimit(_subgroups(_lineWidth).xbar, _valueRatio, _valueOffsetY)
						
						' Only non-empty subgroups in a positive segment can lower mincount.
						' MaxCount is the largest subgroup size over all rows, and _clusterIndices
						' holds the largest size per segment.
						If (_seriesCount > 0 And _chartIndex > 0 AndAlso _seriesCount < _xbarParams.mincount(_chartIndex)) Then
							_xbarParams.mincount(_chartIndex) = _seriesCount
						End If
						
						If (_seriesCount > _xbarParams.MaxCount) Then
							_xbarParams.MaxCount = _seriesCount
						End If
						
						If (_chartIndex > 0 AndAlso _seriesCount > _clusterIndices(_chartIndex)) Then
							_clusterIndices(_chartIndex) = _seriesCount
						End If
						
						' _selectedColumns counts every kept subgroup per segment; _selectedRows
						' counts only those with two or more values.
						If (_chartIndex > 0) Then
							_selectedColumns(_chartIndex) += 1
						End If
						
						If (_seriesCount > 1) Then
							
							If (_chartIndex > 0) Then
								_selectedRows(_chartIndex) += 1
							End If
							
							' _marginTop skips the first present value. As a result SsTotalCount
							' and _yCoordinates gain n - 1 degrees of freedom per subgroup, while
							' SSTotal and _xCoordinates gain the sum of squared deviations.
							_marginTop = 0
							_subgroups(_lineWidth).SD = 0.0#
							
							For _pageNumber = 1 To _xbarParams.NumVars
								
								If (Not _isSelectedFlags(_pageNumber)) Then
									_rulerSpacing = _valueBounds(_pageNumber) - _valueOffsetX
									_rulerSpacing *= _rulerSpacing
									_subgroups(_lineWidth).SSTotal += _rulerSpacing
									
									If (_chartIndex > 0) Then
										_xCoordinates(_chartIndex) += _rulerSpacing
									End If
									
									_subgroups(_lineWidth).SD += _rulerSpacing
									
									If (_marginTop = 1) Then
										_subgroups(_lineWidth).SsTotalCount += 1
										
										If (_chartIndex > 0) Then
											_yCoordinates(_chartIndex) += 1
										End If
									End If
									
									_marginTop = 1
								End If
								
							Next _pageNumber
							
							' The sample SD is sqrt(SS/(n-1)). Example: values 2, 4, 6 give mean
							' 4, squared deviations 4, 0, 4, SS 8 and SD sqrt(8/2) = 2. A subgroup
							' of equal values keeps SD 0 and adds nothing to _zCoordinates,
							' _weightValues or _rulerLengths.
							If (_subgroups(_lineWidth).SD > 0.0#) Then
								_subgroups(_lineWidth).SD = Math.Sqrt(_subgroups(_lineWidth).SD / (_seriesCount - 1))
								If (_chartIndex > 0) Then
									' Squaring SD back recovers SS, so _zCoordinates divided by
									' _weightValues is a pooled variance over the subgroups that
									' have spread.
									_zCoordinates(_chartIndex) += _subgroups(_lineWidth).SD * _subgroups(_lineWidth).SD * (_seriesCount - 1)
									_weightValues(_chartIndex) += _seriesCount - 1
								End If
								SpecialFunctions.AdjustLimit(_subgroups(_lineWidth).SD, _transformOffset, _transformScale)
								If (_chartIndex > 0) Then
									_rulerLengths(_chartIndex) += _subgroups(_lineWidth).SD
								End If
							End If
						ElseIf (Not _isSelectedFlags(1) AndAlso _chartIndex > 0) Then
							' A subgroup with one value in its first column adds to the
							' per-segment count, sum and sum of squares of individual values.
							' These sums are used when every subgroup has a single value.
							_rulerPositions(_chartIndex) += 1
							_tickPositions(_chartIndex) += _valueBounds(1)
							_rulerValues(_chartIndex) += _valueBounds(1) * _valueBounds(1)
						End If
					End If
				Next i
				
			Else
				
				' In row-per-observation input, each table row from First to Last is one subgroup,
				' with values taken from the variables in _valueEntries. _subgroups is sized to
				' Last, which is enough for every row, and is trimmed after the loop.
				ReDim _valueRecords(_tableRowCount)
				_xbarParams.obscount = 0
				ReDim _subgroups(_xbarParams.Last)
				ReDim _pointLabels(_xbarParams.Last)
				ReDim _labelTexts(_xbarParams.Last)
				
				For _modelTermCount = _xbarParams.First To _xbarParams.Last
					
					If (_modelTermCount Mod 1000 = 0) Then
						ChartHelpers.PollForCancel()
						StyleMapper.AppendLine(_panel.RichTextBox_Notes, StringTable.ReadString(570508) & CStr(_modelTermCount))
					End If
					
					' A row must pass both the display filter and the inclusion check before its
					' values are loaded.
					If (FilterEvaluator.CanShowRow(_modelTermCount, True)) Then
						
						_includeRow = CellClassifier.IsRowIncluded(_modelTermCount)
						
						If (_includeRow) Then
							ProcDataHelpers.LoadRowValuesOrBlank(_modelTermCount, _activeIndex, _valueEntries, _valueRecords, _headerRowIndex)
							' The missing count includes label and point-label cells. Each missing
							' one is removed, so only measurement variables decide whether the row
							' is kept.
							If (_headerRowIndex <> 0) Then
								
								If (_xbarParams.LabelVar > 0 AndAlso _valueEntries(_reportRowCount).IsMissing) Then
									_headerRowIndex -= 1
								End If
								
								If (_xbarParams.PointLabelVar > 0 AndAlso _valueEntries(_reportColumnCount).IsMissing) Then
									_headerRowIndex -= 1
								End If
								
							End If
							
							' This is the same keep rule as in the grid branch, checked against
							' NumVars.
							If (_headerRowIndex < _xbarParams.NumVars) Then
								
								_xbarParams.obscount += 1
								
								_lineWidth = _xbarParams.obscount
								
								_subgroups(_xbarParams.obscount).Row = _modelTermCount
								_subgroups(_xbarParams.obscount).Segment = -1
								
								For _pageNumber = 1 To _xbarParams.CalcRows.NumSegments
									
									If (_xbarParams.CalcRows.rFirst(_pageNumber) <= _modelTermCount) Then
										If (_modelTermCount <= _xbarParams.CalcRows.RLast(_pageNumber)) Then
											_subgroups(_xbarParams.obscount).Segment = _pageNumber
										Else
											_subgroups(_xbarParams.obscount).Segment = -_pageNumber
										End If
									End If
									
								Next _pageNumber
								
								_chartIndex = _subgroups(_xbarParams.obscount).Segment
								_subgroups(_xbarParams.obscount).Missing = _headerRowIndex
								
								If (_xbarParams.LabelVar > 0) Then
									' Label values are read directly from the loaded record by
									' their variable numbers.
									_chartTitle = CStr(_valueRecords(_xbarParams.LabelVar))
									If (_chartTitle > "") Then
										_pointLabels(_xbarParams.obscount) = ProcDataHelpers.FormatValue(_chartTitle, _labelVarFactors(1))
									Else
										_pointLabels(_xbarParams.obscount) = Format(_modelTermCount, "")
									End If
									
								Else
									_pointLabels(_xbarParams.obscount) = Format(_modelTermCount, "")
								End If
								If (_xbarParams.PointLabelVar > 0) Then
									_chartTitle = CStr(_valueRecords(_xbarParams.PointLabelVar))
									If (_chartTitle > "") Then
										_labelTexts(_xbarParams.obscount) = ProcDataHelpers.FormatValue(_chartTitle, _pointLabelVarFactors(1))
									Else
										_labelTexts(_xbarParams.obscount) = ""
									End If
								Else
									_labelTexts(_xbarParams.obscount) = ""
								End If
								
								_seriesCount = 0
								_valueOffsetX = 0.0#
								_valueRate = 1.7E+308
								_valueProduct = -1.7E+308
								
								ReDim Preserve _subgroups(_lineWidth).RawData(_xbarParams.NumVars)
								For _pageNumber = 1 To _xbarParams.NumVars
									
									' Values are read through VarNo, so variable position p and
									' its slot in _valueRecords can differ.
									If (Not _valueEntries(_pageNumber).IsMissing) Then
										_valueMin = CDbl(_valueRecords(_valueEntries(_pageNumber).VarNo))
										_valueBounds(_pageNumber) = _valueMin
										SpecialFunctions.AdjustLimit(_valueMin, _alphaLevel, _effectSize)
										SpecialFunctions.AdjustLimit(_valueMin, _valueRate, _valueProduct)
										_valueOffsetX += _valueBounds(_pageNumber)
										_seriesCount += 1
										_subgroups(_lineWidth).RawData(_seriesCount) = _valueMin
									End If
								Next _pageNumber
								' From here to the end of the row, the steps match the grid
								' branch, with IsMissing used in place of the flags.
								_subgroups(_lineWidth).NumRawData = _seriesCount
								ReDim Preserve _subgroups(_lineWidth).RawData(_seriesCount)
								_subgroups(_lineWidth).Range = _valueProduct - _valueRate
								
								If (_chartIndex > 0) Then
									_xbarParams.Count(_chartIndex) += 1
									_cellOrder(_chartIndex) += _seriesCount
									_meanTable(_chartIndex, 1) += _valueOffsetX
									_rawValues(_chartIndex) += _subgroups(_lineWidth).Range
								End If
								
								_subgroups(_lineWidth).Count = _seriesCount
								_valueOffsetX /= _seriesCount
								_subgroups(_lineWidth).xbar = _valueOffsetX
								
								If (_xbarParams.ShowMA = 1) Then
									_subgroups(_lineWidth).Ewmaxbar = -1.7E+308
									_subgroups(_lineWidth).ExLimits.Upper = -1.7E+308
									_subgroups(_lineWidth).ExLimits.Lower = -1.7E+308
								End If
								
								If (_xbarParams.ShowEwmaXbar = 1) Then
									_subgroups(_lineWidth).Ewmaxbar = -1.7E+308
									_subgroups(_lineWidth).ExLimits.Upper = -1.7E+308
									_subgroups(_lineWidth).ExLimits.Lower = -1.7E+308
								End If
								If (_xbarParams.ShowEwmaR = 1) Then
									_subgroups(_lineWidth).EwmaRbar = -1.7E+308
									_subgroups(_lineWidth).ErLimits.Upper = -1.7E+308
									_subgroups(_lineWidth).ErLimits.Lower = -1.7E+308
								End If
								
								SpecialFunctions.AdjustLimit(_subgroups(_lineWidth).Range, _bottomOffset, _maxUpper)
								SpecialFunctions.AdjustLimit(_subgroups(_lineWidth).xbar, _valueRatio, _valueOffsetY)
								
								If (_seriesCount > 0 And _chartIndex > 0 AndAlso _seriesCount < _xbarParams.mincount(_chartIndex)) Then
									_xbarParams.mincount(_chartIndex) = _seriesCount
								End If
								If (_seriesCount > _xbarParams.MaxCount) Then
									_xbarParams.MaxCount = _seriesCount
								End If
								If (_chartIndex > 0 AndAlso _seriesCount > _clusterIndices(_chartIndex)) Then
									_clusterIndices(_chartIndex) = _seriesCount
								End If
								If (_chartIndex > 0) Then
									_selectedColumns(_chartIndex) += 1
								End If
								
								If (_seriesCount > 1) Then
									
									If (_chartIndex > 0) Then
										_selectedRows(_chartIndex) += 1
									End If
									
									_marginTop = 0
									_subgroups(_lineWidth).SD = 0.0#
									
									For _pageNumber = 1 To _xbarParams.NumVars
										If (Not _valueEntries(_pageNumber).IsMissing) Then
											_rulerSpacing = _valueBounds(_pageNumber) - _valueOffsetX
											_rulerSpacing *= _rulerSpacing
											
											_subgroups(_lineWidth).SSTotal += _rulerSpacing
											If (_chartIndex > 0) Then
												_xCoordinates(_chartIndex) += _rulerSpacing
											End If
											_subgroups(_lineWidth).SD += _rulerSpacing
											
											If (_marginTop = 1) Then
												_subgroups(_lineWidth).SsTotalCount += 1
												If (_chartIndex > 0) Then
													_yCoordinates(_chartIndex) += 1
												End If
											End If
											_marginTop = 1
										End If
									Next _pageNumber
									
									If (_subgroups(_lineWidth).SD > 0.0#) Then
										_subgroups(_lineWidth).SD = Math.Sqrt(_subgroups(_lineWidth).SD / (_seriesCount - 1))
										If (_chartIndex > 0) Then
											_zCoordinates(_chartIndex) += _subgroups(_lineWidth).SD * _subgroups(_lineWidth).SD * (_seriesCount - 1)
											_weightValues(_chartIndex) += _seriesCount - 1
										End If
										SpecialFunctions.AdjustLimit(_subgroups(_lineWidth).SD, _transformOffset, _transformScale)
										If (_chartIndex > 0) Then
											_rulerLengths(_chartIndex) += _subgroups(_lineWidth).SD
										End If
									End If
								ElseIf (Not _valueEntries(1).IsMissing AndAlso _chartIndex > 0) Then
									_rulerPositions(_chartIndex) += 1
									_tickPositions(_chartIndex) += _valueBounds(1)
									_rulerValues(_chartIndex) += _valueBounds(1) * _valueBounds(1)
								End If
							End If
						End If
					End If
				Next _modelTermCount
				
				' For single-value subgroups under moving-range method 1 or 3, the row just before
				' First is loaded so the first kept value can have a moving range. _leftOffset
				' holds that row's first variable, or the no-value marker when it is missing.
				If (_xbarParams.MaxCount = 1 AndAlso (_xbarParams.CalcRows.Method = 1 Or _xbarParams.CalcRows.Method = 3) AndAlso _xbarParams.First > 1) Then
					ReDim _valueTags(1)
					ProcDataHelpers.LoadRowValuesOrBlank(_xbarParams.First - 1, _activeIndex, _valueEntries, _valueTags, _headerRowIndex)
					If (Not _valueEntries(1).IsMissing) Then
						_leftOffset = CDbl(_valueTags(_valueEntries(1).VarNo))
					Else
						_leftOffset = -1.7E+308
					End If
				End If
			End If
			
			' _groupIndices and _columnIndices track the lowest and highest row per segment.
			' Math.Abs folds negative markers into segments, so rows past a segment's end, and
			' rows before every segment (left at -1), also widen these spans.
			If (_emitSecondNotes <> 0) Then
				ReDim _groupIndices(_chartCount)
				For _chartIndex = 1 To _chartCount
					_groupIndices(_chartIndex) = _xbarParams.Last
				Next _chartIndex
				ReDim _columnIndices(_chartCount)
				For _lineWidth = 1 To _xbarParams.obscount
					_chartIndex = Math.Abs(_subgroups(_lineWidth).Segment)
					If (_chartIndex > 0) Then
						_modelTermCount = _subgroups(_lineWidth).Row
						
						If (_modelTermCount > _columnIndices(_chartIndex)) Then
							_columnIndices(_chartIndex) = _modelTermCount
						End If
						
						If (_modelTermCount < _groupIndices(_chartIndex)) Then
							_groupIndices(_chartIndex) = _modelTermCount
						End If
					End If
				Next _lineWidth
			End If
			
			ChartHelpers.PollForCancel()
			
			' If there is no kept subgroup, or no subgroup with any present value, the build ends
			' with message 117.
			If (_xbarParams.MaxCount <= 0 Or _xbarParams.obscount < 1) Then
				
				_errorMessage = _messages(117)
				
				Exit Sub
			End If
			' Trims _subgroups to exactly obscount entries.
			ReDim Preserve _subgroups(_xbarParams.obscount)
			
			For _chartIndex = 1 To _chartCount
				
				' These constants depend only on subgroup size. MaxCount is used, or 2 when each
				' subgroup is one value, because moving ranges span two points. They come out the
				' same for every chart.
				If (_xbarParams.MaxCount > 1) Then
					_dataMean = DistributionFunctions.CriticalValueLookup(_xbarParams.MaxCount, _seriesValues)
					_d3Factor = DistributionFunctions.ApproximateCriticalValue(_xbarParams.MaxCount, _meanFactors)
					_combinedCenterSpread = DistributionFunctions.GammaRatioScale(_xbarParams.MaxCount)
					_xbarParams.MeanFactorF1 = DistributionFunctions.SqrtOneMinusSquare(_xbarParams.MaxCount, _combinedCenterSpread)
				Else
					_dataMean = DistributionFunctions.CriticalValueLookup(2, _seriesValues)
					_d3Factor = DistributionFunctions.ApproximateCriticalValue(2, _meanFactors)
					_combinedCenterSpread = DistributionFunctions.GammaRatioScale(2)
					_xbarParams.MeanFactorF1 = DistributionFunctions.SqrtOneMinusSquare(2, _combinedCenterSpread)
				End If
				
				' A pooled variance needs more than one degree of freedom in the segment;
				' otherwise both estimates are 0.
				If (_yCoordinates(_chartIndex) > 1.0#) Then
					_distanceSeries(_chartIndex) = _xCoordinates(_chartIndex) / _yCoordinates(_chartIndex)
					If (_degreesOfFreedom = 1 AndAlso _weightValues(_chartIndex) > 0.0#) Then
						_lowerMatrix(_chartIndex, 1) = Math.Sqrt(_zCoordinates(_chartIndex) / _weightValues(_chartIndex))
					End If
				Else
					_distanceSeries(_chartIndex) = 0.0#
					_lowerMatrix(_chartIndex, 1) = 0.0#
				End If
				
				' For individual values, each point's range is the absolute difference from the
				' last known value, starting from _leftOffset when one exists. Example: values 5,
				' 8, 6 with no prior value give ranges of no-value, 3 and 2, and _residualValue
				' 2.5. The pass covers every subgroup regardless of segment, so _residualValue is
				' the same for every chart.
				If (_xbarParams.MaxCount = 1) Then
					_xbarParams.RangeChart = 0
					
					StyleMapper.AppendLine(_panel.RichTextBox_Notes, _messages(133))
					
					_rowOffset = 0
					_titleOffset = 0.0#
					If (_xbarParams.CalcRows.Method = 1 Or _xbarParams.CalcRows.Method = 3) Then
						If (_xbarParams.First > 1) Then
							_axisEndValue = _leftOffset
						Else
							_axisEndValue = -1.7E+308
						End If
					Else
						_axisEndValue = -1.7E+308
					End If
					
					For _lineWidth = 1 To _xbarParams.obscount
						
						If (_lineWidth Mod 1000 = 0) Then
							ChartHelpers.PollForCancel()
							StyleMapper.AppendLine(_panel.RichTextBox_Notes, StringTable.ReadString(570508) & CStr(_lineWidth))
						End If
						
						_stratumMean = _subgroups(_lineWidth).xbar
						
						If (Not (_axisEndValue = -1.7E+308) And Not (_stratumMean = -1.7E+308)) Then
							_rowOffset += 1
							_subgroups(_lineWidth).Range = Math.Abs(_axisEndValue - _stratumMean)
							SpecialFunctions.AdjustLimit(_subgroups(_lineWidth).Range, _bottomOffset, _maxUpper)
							_titleOffset += _subgroups(_lineWidth).Range
						Else
							_subgroups(_lineWidth).Range = -1.7E+308
						End If
						
						' Only a real mean replaces the previous value, so a marked gap does not
						' reset the chain.
						If (_stratumMean <> -1.7E+308) Then
							_axisEndValue = _stratumMean
						End If
					Next _lineWidth
					
					ChartHelpers.PollForCancel()
					
					If (_rowOffset > 0) Then
						_residualValue = _titleOffset / _rowOffset
					Else
						_residualValue = 0.0#
					End If
				End If
				
				' The grand mean weights each value equally rather than each subgroup. Example:
				' subgroups {1,3} and {6} give 10/3, while their mean of means is 4.
				If (_cellOrder(_chartIndex) > 0) Then
					_valueMatrix(_chartIndex, 1) = _meanTable(_chartIndex, 1) / _cellOrder(_chartIndex)
					_valueMatrix(_chartIndex, 2) = _valueMatrix(_chartIndex, 1)
					_valueMatrix(_chartIndex, 3) = _valueMatrix(_chartIndex, 1)
				End If
				
				If (_xbarParams.Count(_chartIndex) > 0) Then
					' With subgroups, columns 1-3 of _correlationMatrix get the average range.
					' _smoothedMatrix columns 2-3 get the SD sum divided by all subgroups in the
					' segment, where single-value ones add 0, and column 1 gets the pooled SD.
					If (_xbarParams.MaxCount > 1) Then
						_correlationMatrix(_chartIndex, 2) = _rawValues(_chartIndex) / _xbarParams.Count(_chartIndex)
						_correlationMatrix(_chartIndex, 3) = _correlationMatrix(_chartIndex, 2)
						_correlationMatrix(_chartIndex, 1) = _correlationMatrix(_chartIndex, 2)
						_smoothedMatrix(_chartIndex, 3) = _rulerLengths(_chartIndex) / _xbarParams.Count(_chartIndex)
						_smoothedMatrix(_chartIndex, 2) = _smoothedMatrix(_chartIndex, 3)
						_smoothedMatrix(_chartIndex, 1) = _lowerMatrix(_chartIndex, 1)
					Else
						_correlationMatrix(_chartIndex, 2) = _residualValue
						_correlationMatrix(_chartIndex, 3) = _residualValue
						_correlationMatrix(_chartIndex, 1) = _residualValue
						_smoothedMatrix(_chartIndex, 3) = 0.0#
						_smoothedMatrix(_chartIndex, 2) = 0.0#
						' For individual values, the sample SD comes from the sums as (Σv² -
						' n·mean²)/(n - 1), clamped at 0 against rounding. Example: 2, 4, 6 give
						' 56 - 48 = 8, then 8/2 = 4, so the SD is 2. _lowerMatrix column 1 is that
						' SD divided by GammaRatioScale of the count.
						If (_rulerPositions(_chartIndex) > 1.0#) Then
							_tickPositions(_chartIndex) = _tickPositions(_chartIndex) / _rulerPositions(_chartIndex)
							_smoothedMatrix(_chartIndex, 1) = (_rulerValues(_chartIndex) - _tickPositions(_chartIndex) * _tickPositions(_chartIndex) * _rulerPositions(_chartIndex)) / (_rulerPositions(_chartIndex) - 1.0#)
							If (_smoothedMatrix(_chartIndex, 1) < 0.0#) Then
								_smoothedMatrix(_chartIndex, 1) = 0.0#
							End If
							_smoothedMatrix(_chartIndex, 1) = Math.Sqrt(_smoothedMatrix(_chartIndex, 1))
							_minYValue = DistributionFunctions.GammaRatioScale(_rulerPositions(_chartIndex))
							_lowerMatrix(_chartIndex, 1) = _smoothedMatrix(_chartIndex, 1) / _minYValue
						End If
					End If
				End If
				
				' _clusterCount picks which sigma column becomes the working sigma after the loop:
				' 0 for given, 1 for pooled or individual, 2 for range-based and 3 for SD-based. A
				' _stratumCount outside 0-3 leaves the earlier value unchanged.
				Select Case _stratumCount
					Case 0
						If (_xbarParams.RangeChart = 0) Then
							_clusterCount = 2
						Else
							_clusterCount = 3
						End If
					Case 1
						_clusterCount = 1
					Case 2, 3
						_clusterCount = 0
				End Select
				
				_currentCenter = _combinedCenterSpread
				_xbarParams.MeanFactorD3 = _d3Factor
				_baseMean = _dataMean
				
				' Column 0 holds the given sigma: 0, the single fixed value, or a per-chart value.
				' Charts beyond _iterationCount reuse the value at _iterationCount.
				If (_degreesOfFreedom = 1) Then
					If (_decimalPlaces = 0) Then
						_lowerMatrix(_chartIndex, 0) = 0.0#
					ElseIf (_xbarParams.StageType = 0) Then
						_lowerMatrix(_chartIndex, 0) = _xbarParams.FixedSigma
					ElseIf (_chartIndex <= _iterationCount) Then
						_lowerMatrix(_chartIndex, 0) = _expectedValues(_chartIndex)
					Else
						_lowerMatrix(_chartIndex, 0) = _expectedValues(_iterationCount)
					End If
				End If
				
				' Column 0 of the range and SD matrices is built from the given sigma using the
				' same factors that turn columns 2 and 3 back into sigma below. When _stepCount is
				' 1, the SD column keeps the unscaled sigma instead.
				_correlationMatrix(_chartIndex, 0) = _lowerMatrix(_chartIndex, 0) * _baseMean
				
				If (_stepCount = 1) Then
					_smoothedMatrix(_chartIndex, 0) = _lowerMatrix(_chartIndex, 0)
				Else
					_smoothedMatrix(_chartIndex, 0) = _lowerMatrix(_chartIndex, 0) * _currentCenter
				End If
				
				' Column 0 of _valueMatrix holds the given mean: 0 when there is none, the fixed
				' value, or a per-chart value, with charts beyond _sampleIndex reusing the last
				' one.
				If (_degreesOfFreedom = 1) Then
					If (_xbarParams.FixedMeanInt = 0) Then
						_valueMatrix(_chartIndex, 0) = 0.0#
					ElseIf (_xbarParams.StageType = 0) Then
						_valueMatrix(_chartIndex, 0) = _xbarParams.fixedxbar
					ElseIf (_chartIndex <= _sampleIndex) Then
						_valueMatrix(_chartIndex, 0) = _observedValues(_chartIndex)
					Else
						_valueMatrix(_chartIndex, 0) = _observedValues(_sampleIndex)
					End If
				End If
				
				ChartHelpers.PollForCancel()
				
				' These snapshots keep every column intact before column 0 of the working matrices
				' is overwritten after the loop.
				_pointMatrix(_chartIndex, 0) = _lowerMatrix(_chartIndex, 0)
				_centerMatrix(_chartIndex, 0) = _correlationMatrix(_chartIndex, 0)
				_altCenterMatrix(_chartIndex, 0) = _smoothedMatrix(_chartIndex, 0)
				_meanTable(_chartIndex, 0) = _valueMatrix(_chartIndex, 0)
				
				' Sigma is estimated from the data by dividing back by the constants. Example: an
				' average range of 4.2 with _baseMean 2.1 gives 2 in column 2.
				_lowerMatrix(_chartIndex, 2) = _correlationMatrix(_chartIndex, 2) / _baseMean
				_lowerMatrix(_chartIndex, 3) = _smoothedMatrix(_chartIndex, 3) / _currentCenter
				If (_xbarParams.MaxCount > 1) Then
					_lowerMatrix(_chartIndex, 1) = _smoothedMatrix(_chartIndex, 1)
				End If
				
				For _pageNumber = 1 To 3
					_pointMatrix(_chartIndex, _pageNumber) = _lowerMatrix(_chartIndex, _pageNumber)
					_altCenterMatrix(_chartIndex, _pageNumber) = _smoothedMatrix(_chartIndex, _pageNumber)
					_meanTable(_chartIndex, _pageNumber) = _valueMatrix(_chartIndex, _pageNumber)
					_centerMatrix(_chartIndex, _pageNumber) = _correlationMatrix(_chartIndex, _pageNumber)
				Next _pageNumber
				
			Next _chartIndex
			
			' The chosen sigma column moves into column 0, and the center becomes the grand mean
			' unless a given mean is in use.
			If (_degreesOfFreedom = 1) Then
				For _chartIndex = 1 To _chartCount
					_lowerMatrix(_chartIndex, 0) = _pointMatrix(_chartIndex, _clusterCount)
					If (_xbarParams.FixedMeanInt = 0) Then
						_valueMatrix(_chartIndex, 0) = _meanTable(_chartIndex, 1)
					Else
						_valueMatrix(_chartIndex, 0) = _meanTable(_chartIndex, 0)
					End If
				Next _chartIndex
			End If
			
			' With several charts, _panelTitle gains one entry per change of segment, holding the
			' index of the last subgroup before the change. Example: segments 1, 1, 2, 2 append
			' once, with 2. If the first subgroup is not in segment 1, an entry with 0 is appended
			' first.
			If (_degreesOfFreedom = 2) Then
				If (_chartCount > 1) Then
					d = 1
					For e = 1 To _xbarParams.obscount
						If (_subgroups(e).Segment <> d) Then
							g = e - 1
							_panelTitle = _panelTitle & StringTable.ReadString(50523) & g.ToString() & GlobalSettings.PrinterName & StringTable.ReadString(20641)
							d = _subgroups(e).Segment
						End If
					Next e
				Else
					_panelTitle = ""
				End If
			End If
			
			' Moving-average and EWMA minimum/maximum pairs are reset to opposite extremes before
			' any limits are computed.
			_xbarParams.MAmin = 1.7E+308
			_xbarParams.MAmax = -1.7E+308
			_xbarParams.xewmamin = 1.7E+308
			_xbarParams.xewmamax = -1.7E+308
			_xbarParams.REWMAmin = 1.7E+308
			_xbarParams.REWMAmax = -1.7E+308
			_minRulerCount = 1
			' ChartType is 1 for the first bound calculation and its exception count, then 0 for
			' the second pair, so each CountRunExceptions call runs under the setting used just
			' before it.
			_xbarParams.ChartType = 1
			ComputeXbarBounds()
			CountRunExceptions()
			_xbarParams.ChartType = 0
			
			ComputeChartLimits()
			CountRunExceptions()
			CalculateLimits()
			
		End Sub
	End Class
End Namespace
