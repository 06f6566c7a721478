' Fits a least-squares line to the base series, produces ARIMA-style fitted values and forecasts
' with interval limits and residuals, and writes a per-pass chi-square summary table, all through
' fields shared across the partial class. ComputeLinearTrend sets _seriesMean, _trendSlope and
' _trendIntercept. SolveStructure adds these back when the trend or mean flag is set, so they must
' be filled before it runs. SolveStructure sets _solveCompleted only when the smoother reports no
' failure.
Namespace Reporting
	Partial Friend NotInheritable Class ProfileCalculator

		''' <summary>
		''' Writes one table row per pass whose degrees of freedom are positive. The title and the
		''' two header rows go out on the first loop pass even if every data row is later skipped.
		''' </summary>
		Private Sub WriteSummaryReport()

			_printedFlag = 0
			For _runningIndex = 1 To _passCount
				If _printedFlag = 0 Then
					AutoReportModule.SetReportTitleOnly(StringTable.ReadString(933649) & _prefixText, 0, _heSection)
					_printedFlag = 1
					AutoReportModule.Invoke("", 0, "", 0, StringTable.ReadString(849119), 0, StringTable.ReadString(825929), 0, "", 0, _heSection)
					AutoReportModule.Invoke(StringTable.ReadString(848916), 0, StringTable.ReadString(818300), 0, StringTable.ReadString(849098), 0, StringTable.ReadString(825938), 0, StringTable.ReadString(849142), 0, _heSection)
					AutoReportModule.ApplyRulerJustifications(_rulerTable(3), _heSection)
				End If

				' ReDim gives a fresh row each pass, and only elements 1 to 5 are filled.
				ReDim _outputRow(5)
				' Degrees of freedom are the pass index minus _coefficientCount. Rows whose degrees of
				' freedom are zero or negative are skipped entirely, so the table can start
				' partway through the passes.
				_upperBound = _runningIndex - _coefficientCount
				If _upperBound > 0 Then
					_outputRow(1) = _runningIndex
					_outputRow(2) = _upperBound
					_outputRow(3) = ListSamples.FormatNumberValue(_gainVector(_runningIndex), StringTable.ReadString(933700))
					' Upper-tail probability of the pass statistic under chi-square with
					' _upperBound degrees of freedom. For example, pass 5 with _coefficientCount 2
					' gives 3 degrees of freedom.
					_lowerBound = 1 - DistributionFunctions.ChiSquareCdf(_gainVector(_runningIndex), _upperBound)
					_outputRow(4) = ListSamples.FormatNumberValue(_lowerBound, StringTable.ReadString(917582))
					' Rows with a tail probability under 0.05 get label 64, and all others get
					' label 65.
					If _lowerBound < 0.05 Then
						_outputRow(5) = _labelTable(64)
					Else
						_outputRow(5) = _labelTable(65)
					End If

					AutoReportModule.AppendValues(_outputRow(1), 0, _outputRow(2), _decimalPlaces, _outputRow(3), _decimalPlaces, _outputRow(4), _decimalPlaces, _outputRow(5), 0, _heSection, "", 0)
				End If

			Next

			' Layout is applied once, after every row has been appended.
			AutoReportModule.ApplyKeepTogetherLayout(_heSection, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)

		End Sub

		Private Sub SolveStructure()

			' Both lag lengths include the differencing terms d + D·s. For example, p 1, P 1, s
			' 12, d 1 and D 1 give 1 + 12 + 1 + 12 = 26.
			_rowTotal = _arOrder + _seasonalArOrder * _seasonalPeriod + _differenceOrder + _seasonalDifferenceOrder * _seasonalPeriod
			_columnCount = _maOrder + _seasonalMaOrder * _seasonalPeriod + _differenceOrder + _seasonalDifferenceOrder * _seasonalPeriod

			ReDim _baseVector(_rowTotal)
			ReDim _accumulatedVector(_columnCount)

			Dim seriesCount As Integer = SpecialFunctions.Add(_forecastCount, 1)
			_dimension = seriesCount
			ReDim _widthVector(_dimension)

			' The arrays sized above are read afterwards. _baseVector holds the AR weights,
			' _accumulatedVector the MA weights, and _widthVector the per-horizon interval
			' weights.
			RecursiveSmoother.RunArimaPipeline(_dimension, _arOrder, _seasonalArOrder, _differenceOrder, _seasonalDifferenceOrder, _seasonalPeriod, _maOrder, _seasonalMaOrder, _rowTotal, _columnCount, _arCoefficients, _seasonalArCoefficients, _maCoefficients, _seasonalMaCoefficients, _widthVector, _baseVector, _accumulatedVector)

			ComputeResiduals()

			_vectorLength = _sectionCountB
			_blockSize = _rowTotal + _columnCount + 4
			' Data sits between two padding blocks. With _rowTotal 2 and _columnCount 1,
			' _blockSize is 7 and the data starts after offset 8. With 100 points, _matrixSize is
			' 7 + 1 + 100 + 7 + 2 = 117.
			_matrixSize = _blockSize + 1 + _vectorLength + _blockSize + 2

			ReDim _expandedVector(_matrixSize)
			ReDim _forwardVector(_matrixSize)
			ReDim _backwardVector(_matrixSize)

			_bandOffset = _blockSize + 1

			For _rowIndex = 1 To _vectorLength
				If _rowIndex Mod 100 = 0 Then
					ChartHelpers.PollForCancel()
				End If
				_runningIndex = _rowIndex + _bandOffset
				' When the mean or trend was removed, the adjusted _baseSeries is used instead of
				' the raw values.
				If _removeMeanFlag = 1 Or _removeTrendFlag = 1 Then
					_expandedVector(_runningIndex) = _baseSeries(_rowIndex)
				Else
					_expandedVector(_runningIndex) = _seriesValues(_rowIndex)
				End If
			Next

			RecursiveSmoother.SmoothAndMeasure(_forwardVector, _expandedVector, _backwardVector, _baseVector, _seasonalArCoefficients, _accumulatedVector, _seasonalMaCoefficients, 1, _bandOffset, _vectorLength, _matrixSize, _blockSize, _rowTotal, _columnCount, 0, 0, _convergedValue)

			' A value of -100 marks failure, so the method returns before _solveCompleted is set.
			If _convergedValue = -100 Then
				ShowLoadError()
				Exit Sub
			End If

			_extendedCount = _vectorLength + _forecastCount
			ReDim _predictedValues(_extendedCount)

			' Within the data, AR terms use observed values. Past the data end, they recurse on
			' earlier predictions, and MA terms drop out because no innovations exist there.
			For _rowIndex = 1 To _extendedCount
				_runningIndex = _rowIndex + _bandOffset
				For _innerIndex = 1 To _rowTotal
					_rowOffset = _runningIndex - _innerIndex
					If _rowOffset <= _vectorLength + _bandOffset Then
						_predictedValues(_rowIndex) = _predictedValues(_rowIndex) + _baseVector(_innerIndex) * _expandedVector(_rowOffset)
					Else
						_predictedValues(_rowIndex) = _predictedValues(_rowIndex) + _baseVector(_innerIndex) * _predictedValues(_rowIndex - _innerIndex)
					End If
				Next
				For _innerIndex = 1 To _columnCount
					_rowOffset = _runningIndex - _innerIndex
					If _rowOffset <= _vectorLength + _bandOffset Then
						_predictedValues(_rowIndex) = _predictedValues(_rowIndex) - _accumulatedVector(_innerIndex) * _forwardVector(_rowOffset)
					End If
				Next
			Next

			ChartHelpers.PollForCancel()

			' If both flags are set, the trend takes priority and the mean is not added.
			If _removeTrendFlag = 1 Then
				For _runningIndex = 1 To _extendedCount
					_predictedValues(_runningIndex) = _predictedValues(_runningIndex) + _trendIntercept + _trendSlope * _gridPositions(_runningIndex)
				Next
			ElseIf _removeMeanFlag = 1 Then
				For _runningIndex = 1 To _extendedCount
					_predictedValues(_runningIndex) = _predictedValues(_runningIndex) + _seriesMean
				Next
			End If

			ReDim _upperLimits(_extendedCount)
			ReDim _lowerLimits(_extendedCount)
			ReDim _sumSquares(seriesCount)

			' Running variance at horizon k is _residualVariance * (1 + w1² + ... + wk²). For example,
			' _residualVariance 2 and w1 0.5 give 2.5 before the square root.
			_sumSquares(0) = _residualVariance
			For _runningIndex = 1 To seriesCount
				_sumSquares(_runningIndex) = _sumSquares(_runningIndex - 1) + _residualVariance * _widthVector(_runningIndex) * _widthVector(_runningIndex)
			Next

			ChartHelpers.PollForCancel()

			' Cumulative variances become standard errors per horizon.
			For _runningIndex = 1 To seriesCount
				_sumSquares(_runningIndex) = Math.Sqrt(_sumSquares(_runningIndex))
			Next

			' Two-sided interval: _rawRatio 0.05 gives 0.975, whose normal quantile is about 1.96.
			_tolerance = 1 - _rawRatio / 2
			_scaleFactor = DistributionFunctions.NormalQuantile(_tolerance)

			ReDim _residualVector(_validCount)
			_meanResidual = 0

			For _rowIndex = 1 To _extendedCount
				' In-sample rows use the one-step error. Forecast row 103 with 100 data points
				' uses _sumSquares(3).
				If _rowIndex <= _vectorLength Then
					_upperLimits(_rowIndex) = _predictedValues(_rowIndex) + _scaleFactor * _sumSquares(1)
					_lowerLimits(_rowIndex) = _predictedValues(_rowIndex) - _scaleFactor * _sumSquares(1)
				Else
					_upperLimits(_rowIndex) = _predictedValues(_rowIndex) + _scaleFactor * _sumSquares(_rowIndex - _vectorLength)
					_lowerLimits(_rowIndex) = _predictedValues(_rowIndex) - _scaleFactor * _sumSquares(_rowIndex - _vectorLength)
				End If

				' Limits are computed on the log scale before the base-10 back-transform, so the
				' intervals come out asymmetric.
				If _logTransformFlag = 1 Then
					_predictedValues(_rowIndex) = 10 ^ _predictedValues(_rowIndex)
					_lowerLimits(_rowIndex) = 10 ^ _lowerLimits(_rowIndex)
					_upperLimits(_rowIndex) = 10 ^ _upperLimits(_rowIndex)
				End If

				If _rowIndex <= _validCount Then
					If _logTransformFlag = 1 Then
						' _seriesValues is on the log scale here, so it is back-transformed before
						' subtracting.
						_residualVector(_rowIndex) = 10 ^ _seriesValues(_rowIndex) - _predictedValues(_rowIndex)
					Else
						_residualVector(_rowIndex) = _seriesValues(_rowIndex) - _predictedValues(_rowIndex)
					End If

					_meanResidual += _residualVector(_rowIndex)
				End If
			Next

			ChartHelpers.PollForCancel()

			' With no valid rows, the mean residual stays 0 instead of being divided.
			If _validCount > 0 Then
				_meanResidual /= _validCount
			End If

			_solveCompleted = 1
		End Sub

		''' <summary>
		''' Regresses _baseSeries on the row index 1.._dataRowCount, using _dampingRatio and
		''' _sineFactor as scratch for the value and the index. For example, the series 2, 4, 6
		''' gives mean 4, index mean 2, cross-product 4 and index squares 2, so the slope is 2 and
		''' the intercept is 0.
		''' </summary>
		Private Sub ComputeLinearTrend()

			_indexMean = 0
			_seriesSum = 0
			For _currentIndex = 1 To _dataRowCount
				_dampingRatio = _baseSeries(_currentIndex)
				_sineFactor = _currentIndex
				_indexMean += _sineFactor
				_seriesSum += _dampingRatio
			Next

			ChartHelpers.PollForCancel()

			_seriesMean = _seriesSum / _dataRowCount
			_indexMean /= _dataRowCount

			_crossProductSum = 0
			_indexSquaresSum = 0
			_totalSumSquares = 0

			For _currentIndex = 1 To _dataRowCount
				_dampingRatio = _baseSeries(_currentIndex) - _seriesMean
				_sineFactor = _currentIndex - _indexMean
				_crossProductSum += _sineFactor * _dampingRatio
				_indexSquaresSum += _sineFactor * _sineFactor
				_totalSumSquares += _dampingRatio * _dampingRatio
			Next

			_trendSlope = 0

			' With no index spread, such as a single row, the slope stays 0 and the intercept
			' equals the mean.
			If _indexSquaresSum > 0.000000001 Then
				_trendSlope = _crossProductSum / _indexSquaresSum
			End If

			_trendIntercept = _seriesMean - _trendSlope * _indexMean

		End Sub

	End Class
End Namespace
