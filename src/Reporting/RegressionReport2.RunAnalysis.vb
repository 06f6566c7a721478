' Runs the per-row residual pass of a regression report and turns its running sums into diagnostic
' statistics. A first pass over the used rows reads each row's inputs and diagnostics into
' _rowData. It expands rows by their count into residual arrays, accumulates lag products, PRESS
' and Durbin-Watson sums, and writes selected per-row values to the procedure data store. A second
' pass runs only when storage item 24 is active and computes LOESS values from arrays the first
' pass filled. Afterwards the arrays feed variance, lack-of-fit, moment and normality tests, and
' the sums become PRESS R-squared and Durbin-Watson.
Namespace Reporting
Partial Friend NotInheritable Class RegressionReport2

	Private Sub RunAnalysis()

		StyleMapper.AppendLine(_panelForm.RichTextBox_Notes, StringTable.ReadString(878010))

		' _meanValue is 2 when NoIntercept is 0 and 1 when it is 1; the next two lines subtract it
		' from the sample count, e.g. n = 20 with NoIntercept 0 gives 18 and 17.
		_meanValue = 2 - _regression.NoIntercept
		_scaleFactor = _regression.SampleCount - _meanValue
		_offset = _regression.SampleCount - _meanValue - 1
		_yMin = 0
		_scaledValue = 0

		' The derived values scale with _meanValue over the sample count, e.g. 2 and n = 20 give
		' 0.2, 0.3 and 2*sqrt(0.1) ≈ 0.632; with no samples the branch avoids dividing by zero and
		' uses 100.
		If (_regression.SampleCount > 0) Then
			_residualSum = 2 * _meanValue / _regression.SampleCount
			_weightValue = 2.5
			_sumXY = 3 * _meanValue / _regression.SampleCount
			_lowerBound = 2 * System.Math.Sqrt(1 * _meanValue / _regression.SampleCount)
		Else
			_residualSum = 100
			_weightValue = 100
			_sumXY = 100
			_lowerBound = 100
		End If


		' These accumulators are zeroed because the row loop only adds to them.
		_regression.Press = 0
		_regression.PressAbs = 0
		_regression.ResidAbs = 0
		' -1.7E+308 is the missing-value sentinel throughout; here it marks that no previous
		' residual exists yet, so the first qualifying row adds no successive difference.
		_rSquared = -1.7E+308
		_seedValue = _regression.NRowsUsed

		' ReDim with SampleCount as upper bound gives indices 0..SampleCount, and the loop fills
		' from index 1, one slot per counted observation, so writes stay in range only while the
		' summed counts do not exceed SampleCount.
		ReDim _residualValues(_regression.SampleCount)
		ReDim _rankedY(_regression.SampleCount)
		ReDim _scoresBuffer(_regression.SampleCount)
		ReDim _observationWeights(_regression.SampleCount)
		_binCount = 24
		' Slots 0..24 hold the lag-0 to lag-24 sums of residual products.
		ReDim _plotObjects(_binCount)


		_regression.ResidFlag = 0
		_rowIndex2 = 0
		' grpi0 counts complete rows written to _plotPoints, separately from _rowIndex2, which
		' counts expanded observations.
		Dim grpi0 As Integer = 0
		For _stepCount = 1 To _regression.NRowsUsed
			' Writes a progress note every 500 rows.
			StyleMapper.AppendLineEvery(500, _stepCount, _panelForm.RichTextBox_Notes, StringTable.ReadString(570508) & CStr(_stepCount))
			RegressionReport3.ReadRegressionInputs((_regression.RowUsed(_stepCount)), _regression.VariableCount, _regression.ValueDescriptors, _colValues, _regression.XVariableIndex, _regression.YVariableIndex, _regression.FVariableIndex, _regression.Wv, _rowData.IntervalScale, _rowData.IntervalSpread, _rowData.IntervalStdError, _rowData.IntervalRatio, _rowValues)
			' Runs after the inputs are read, so the diagnostics refer to the current row; the
			' fields tested below come from these two calls.
			RegressionReport3.ComputeInfluenceDiagnostics(_regression, _rowData)
			' Rows with a residual, a count of at least 1 and a positive weight are expanded: each
			' is copied IntervalStdError times, so a row with count 3 takes three consecutive
			' slots.
			If _rowData.IntervalMean <> -1.7E+308 And _rowData.IntervalStdError >= 1 And _rowData.IntervalRatio > 0 Then
				For _rowIndex = 1 To _rowData.IntervalStdError
					_rowIndex2 = _rowIndex2 + 1
					_residualValues(_rowIndex2) = _rowData.IntervalMean
					_rankedY(_rowIndex2) = _rowData.IntervalScale
					_scoresBuffer(_rowIndex2) = _rowData.IntervalSpread
					_observationWeights(_rowIndex2) = _rowData.IntervalRatio
					' For each lag k, adds this residual times the one k slots earlier; at slot 3,
					' lags 0, 1 and 2 get e3*e3, e3*e2 and e3*e1, and larger lags are skipped
					' because the earlier index would be 0 or less.
					For _maxIterations = 0 To _binCount
						_auxIndex = _rowIndex2 - _maxIterations
						If _auxIndex > 0 Then
							_plotObjects(_maxIterations) += _residualValues(_rowIndex2) * _residualValues(_auxIndex)
						End If
					Next _maxIterations
				Next _rowIndex

				'* * * * * * * * * * * * * *  Begin standardized resids * * * * * * * * * * * *
				If (_regression.RowComplete(_stepCount) = 1) Then
					' Only complete rows get a plot point, numbered consecutively from 1.
					grpi0 = grpi0 + 1
					_plotPoints(grpi0).Resid = _rowData.IntervalMean
					_plotPoints(grpi0).RStudent = _rowData.IntervalCount
				End If
				'* * * * * * * * * * * * * *  End standardized resids * * * * * * * * * * * *

			End If

			_rawData = _rowData.IntervalLevel
			_sharedState = _rowData.CenterStdError

			' Only rows whose IntervalLevel lies strictly between ChartScale and 1 contribute; the
			' upper limit keeps 1 - IntervalLevel away from zero in the division below.
			If ((_rowData.IntervalLevel > GlobalSettings.ChartScale) And (_rowData.IntervalLevel < 1) And (_rowData.IntervalStdError > 0) And (_rowData.IntervalMean <> -1.7E+308)) Then
				' Residual divided by one minus the level, e.g. residual 2 with level 0.5 gives 4.
				_maxValue = _rowData.IntervalMean / (1 - _rowData.IntervalLevel)
				' These four sums are weighted by the row count, so a count-3 row adds three
				' times.
				_regression.PressAbs = _regression.PressAbs + _rowData.IntervalStdError * System.Math.Abs(_maxValue)
				_regression.ResidAbs = _regression.ResidAbs + _rowData.IntervalStdError * System.Math.Abs(_rowData.IntervalMean)
				_regression.Press = _regression.Press + _rowData.IntervalStdError * _maxValue * _maxValue
				_yMin = _yMin + _rowData.IntervalStdError * _rowData.IntervalMean * _rowData.IntervalMean

				' Sums squared differences between successive qualifying residuals, unweighted;
				' residuals 1, 3 and 2 give 4 + 1 = 5.
				If (_rSquared <> -1.7E+308) Then
					_scaledValue = _scaledValue + (_rowData.IntervalMean - _rSquared) * (_rowData.IntervalMean - _rSquared)
				End If

				_rSquared = _rowData.IntervalMean
			End If

			If (GlobalSettings.CurrentProcDataStorage.Active) Then
				For _rowIndex = 1 To GlobalSettings.CurrentProcDataStorage.NumItemsAvailable
					If (GlobalSettings.CurrentProcDataStorage.ItemIsActive(_rowIndex)) Then
						' Each active item index selects one per-row value, stored against the
						' row's original number RowUsed(_stepCount).
						Select Case _rowIndex
							' Item 24 needs every row's data first, so the second pass handles it.
							Case 24
								' Loess values are stored after this loop
							Case 1
								ProcDataHelpers.StoreDouble(_rowData.CenterStdError, _regression.RowUsed(_stepCount), _rowIndex, 0)
							Case 2
								ProcDataHelpers.StoreDouble(_rowData.CenterUpperLimitType.StdError, _regression.RowUsed(_stepCount), _rowIndex, 0)
							Case 3
								ProcDataHelpers.StoreDouble(_rowData.CenterUpperLimitType.Lower, _regression.RowUsed(_stepCount), _rowIndex, 0)
							Case 4
								ProcDataHelpers.StoreDouble(_rowData.CenterUpperLimitType.Upper, _regression.RowUsed(_stepCount), _rowIndex, 0)
							Case 5
								ProcDataHelpers.StoreDouble(_rowData.CenterLowerLimitType.StdError, _regression.RowUsed(_stepCount), _rowIndex, 0)
							Case 6
								ProcDataHelpers.StoreDouble(_rowData.CenterLowerLimitType.Lower, _regression.RowUsed(_stepCount), _rowIndex, 0)
							Case 7
								ProcDataHelpers.StoreDouble(_rowData.CenterLowerLimitType.Upper, _regression.RowUsed(_stepCount), _rowIndex, 0)
							Case 8
								ProcDataHelpers.StoreDouble(_rowData.IntervalEstimate, _regression.RowUsed(_stepCount), _rowIndex, 0)
							Case 9
								ProcDataHelpers.StoreDouble(_rowData.CenterLimitType.Lower, _regression.RowUsed(_stepCount), _rowIndex, 0)
							Case 10
								ProcDataHelpers.StoreDouble(_rowData.CenterLimitType.Upper, _regression.RowUsed(_stepCount), _rowIndex, 0)
							Case 11
								ProcDataHelpers.StoreDouble(_rowData.PredictionBand.Lower, _regression.RowUsed(_stepCount), _rowIndex, 0)
							Case 12
								ProcDataHelpers.StoreDouble(_rowData.PredictionBand.Upper, _regression.RowUsed(_stepCount), _rowIndex, 0)
							Case 13
								ProcDataHelpers.StoreDouble(_rowData.IntervalMean, _regression.RowUsed(_stepCount), _rowIndex, 0)
							Case 14
								ProcDataHelpers.StoreDouble(_rowData.IntervalCount, _regression.RowUsed(_stepCount), _rowIndex, 0)
							Case 15
								ProcDataHelpers.StoreDouble(_rowData.IntervalLevel, _regression.RowUsed(_stepCount), _rowIndex, 0)
							Case 16
								ProcDataHelpers.StoreDouble(_rowData.LowerBound, _regression.RowUsed(_stepCount), _rowIndex, 0)
							Case 17
								ProcDataHelpers.StoreDouble(_rowData.CenterValue, _regression.RowUsed(_stepCount), _rowIndex, 0)
							Case 18
								' With NoIntercept 0, values 0 and 1 are stored in positions 0 and
								' 1; otherwise only value 1 is stored, in position 0.
								If (_regression.NoIntercept = 0) Then
									ProcDataHelpers.StoreDouble(_rowData.IntervalValues(0), _regression.RowUsed(_stepCount), _rowIndex, 0)
									ProcDataHelpers.StoreDouble(_rowData.IntervalValues(1), _regression.RowUsed(_stepCount), _rowIndex, 1)
								Else
									ProcDataHelpers.StoreDouble(_rowData.IntervalValues(1), _regression.RowUsed(_stepCount), _rowIndex, 0)
								End If
							Case 19
								ProcDataHelpers.StoreDouble(_rowData.UpperBound, _regression.RowUsed(_stepCount), _rowIndex, 0)
							Case 20
								ProcDataHelpers.StoreDouble(_rowData.PressResidual, _regression.RowUsed(_stepCount), _rowIndex, 0)
							Case 21
								ProcDataHelpers.StoreDouble(_rowData.InverseInterval.StdError, _regression.RowUsed(_stepCount), _rowIndex, 0)
							Case 22
								ProcDataHelpers.StoreDouble(_rowData.InverseInterval.Lower, _regression.RowUsed(_stepCount), _rowIndex, 0)
							Case 23
								ProcDataHelpers.StoreDouble(_rowData.InverseInterval.Upper, _regression.RowUsed(_stepCount), _rowIndex, 0)
						End Select

					End If
				Next _rowIndex

			End If
		Next _stepCount

		' Must follow the first pass because ComputeLoessValue reads _rankedY and _scoresBuffer,
		' which are complete only once every row has been expanded.
		If (GlobalSettings.CurrentProcDataStorage.ItemIsActive(24)) Then

			_regression.Loess.N = CInt(_regression.SampleCount)
			' Q = floor(Frac * n) + 1, clamped to 3..n; Frac 0.5 with n = 20 gives 11, while n = 2
			' gives 3 and then 2.
			_regression.Loess.Q = CInt(Int(_regression.Loess.Frac * _regression.SampleCount) + 1)
			If (_regression.Loess.Q < 3) Then _regression.Loess.Q = 3
			If (_regression.Loess.Q > _regression.SampleCount) Then _regression.Loess.Q = CInt(_regression.SampleCount)

			For _stepCount = 1 To _regression.NRowsUsed
				StyleMapper.AppendLineEvery(500, _stepCount, _panelForm.RichTextBox_Notes, StringTable.ReadString(570508) & CStr(_stepCount))
				' Only the inputs are re-read; influence diagnostics are not recomputed in this
				' pass.
				RegressionReport3.ReadRegressionInputs((_regression.RowUsed(_stepCount)), _regression.VariableCount, _regression.ValueDescriptors, _colValues, _regression.XVariableIndex, _regression.YVariableIndex, _regression.FVariableIndex, _regression.Wv, _rowData.IntervalScale, _rowData.IntervalSpread, _rowData.IntervalStdError, _rowData.IntervalRatio, _rowValues)

				' Rows with a missing IntervalScale get no stored LOESS value.
				If (_rowData.IntervalScale <> -1.7E+308) Then
					_regression.Loess.X = _rowData.IntervalScale
					ProcDataHelpers.StoreDouble(CurveFitting.ComputeLoessValue(_regression.Loess, _rankedY, _scoresBuffer), _regression.RowUsed(_stepCount), 24, 0)
				End If

			Next _stepCount
		End If

		' Divides the lag sums by the lag-0 sum; lags at or beyond SampleCount - 5 become the
		' sentinel, so with n = 20 lags 1-14 are kept and 15-24 blanked. If lag 0 is not above
		' ChartScale, the raw sums remain.
		If (_plotObjects(0) > GlobalSettings.ChartScale) Then
			For _rowIndex = 1 To _binCount
				If (Not (IsDBNull(_plotObjects(_rowIndex)))) Then
					If (_rowIndex < _regression.SampleCount - 5) Then
						_plotObjects(_rowIndex) = _plotObjects(_rowIndex) / _plotObjects(0)
					Else
						_plotObjects(_rowIndex) = -1.7E+308
					End If
				End If
			Next _rowIndex
		End If
		StyleMapper.AppendLine(_panelForm.RichTextBox_Notes, StringTable.ReadString(597025))


		' The reset happens even with no samples, so results from an earlier run are not reported.
		CriticalValueTable.ResetOmnibusResult(_normalityResults)
		If (_regression.SampleCount > 0) Then
			RegressionReport3.ComputeEqualVariance(CInt(_regression.SampleCount), _regression.LevGroups, _residualValues, _rankedY, _regression.Alpha, _regression.VarianceType)
			RegressionReport3.ComputeLackOfFit(_rankedY, _scoresBuffer, _observationWeights, _regression)
			RegressionReport3.ComputeRegressionMoments(CInt(_regression.SampleCount), _cumulativeSum, 0, _residualValues, _rankedY, _normalityResults.MaxMoments, _expectedValues, _weightVector, _panelForm)
			CriticalValueTable.ComputeMomentTests(_cumulativeSum, _expectedValues, _weightVector, _normalityResults)
			' The residuals are sorted after the variance and moment calls have read them in row
			' order and before the Shapiro-Wilk and Anderson-Darling calls, so moving this line
			' changes which order each call sees.
			ArraySorter.SortLeadingDoubles(CInt(_regression.SampleCount), _residualValues)
			ShapiroWilk.ShapiroWilkTest(CInt(_regression.SampleCount), _residualValues, _regression.SWilk, _regression.SWilkProb, _rowCounter)
			ShapiroWilk.AndersonDarlingTest(CInt(_regression.SampleCount), _residualValues, 2, _regression.AndersonDarlingStatistic, _regression.ADProb, _rowCounter)

			ChartHelpers.PollForCancel()
		End If

		' PRESS R-squared is 1 - Press / AdjustedX(4), e.g. Press 10 and AdjustedX(4) 50 give 0.8;
		' a zero Press or a denominator not above ChartScale gives the sentinel.
		If (_regression.Press > 0) Then
			If (_regression.AdjustedX(4) > GlobalSettings.ChartScale) Then
				_regression.PressR2 = 1 - _regression.Press / _regression.AdjustedX(4)
			Else
				_regression.PressR2 = -1.7E+308
			End If
		Else
			_regression.PressR2 = -1.7E+308
		End If

		'  Determine the Durbin-Watson
		If (System.Math.Abs(_yMin) > GlobalSettings.ChartScale) Then
			' The successive-difference sum over the weighted residual sum of squares, e.g. 5 / 14
			' ≈ 0.357.
			_regression.DurbinWatsonTest.DW = _scaledValue / _yMin
		Else
			' A near-zero denominator raises ZWarn and leaves the statistic missing.
			_regression.ZWarn = 1
			_regression.DurbinWatsonTest.DW = -1.7E+308
		End If
	End Sub


End Class
End Namespace
