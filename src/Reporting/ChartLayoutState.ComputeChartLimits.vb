' Computes per-chart control limits for a range or sigma chart and for an x-bar chart, stores them
' in _xbarParams, and widens running plot extremes so every chart's limits fit. ComputeChartLimits
' picks range factors (D3, _centerMatrix) or sigma factors (F1, _altCenterMatrix) by RangeChart.
' ComputeXbarBounds scales sigma by the square root of the subgroup size. Both pass each chart to
' ControlChartRules.Advance. The extremes are only ever widened here, never reset, so they keep
' whatever they held on entry. ShowNotesAndPlots then appends a note and draws whichever plots are
' flagged.
Option Strict Off
Option Explicit On
Namespace Reporting

	Partial Friend NotInheritable Class ChartLayoutState

		Private Sub ComputeChartLimits()

			' The counter is the shared field _chartIndex, so after the loop it holds _chartCount
			' + 1.
			For _chartIndex = 1 To _chartCount
				' Both branches derive _rotationAngle as factor times the chart's point-matrix
				' value, and it becomes the width unit for the primary limits.
				If (_xbarParams.RangeChart = 0) Then
					_d3Value = _xbarParams.MeanFactorD3
					_dataMin = _baseMean
					_confidenceLevel = DistributionFunctions.ApproximateCriticalValue(_xbarParams.mincount(_chartIndex), _meanFactors)
					_dataRange = DistributionFunctions.CriticalValueLookup(_xbarParams.mincount(_chartIndex), _seriesValues)
					_dataMean = SpecialFunctions.Add(_dataMin, _dataRange)
					_centerLine = _centerMatrix(_chartIndex, _clusterCount)
					_rotationAngle = _d3Value * _pointMatrix(_chartIndex, _clusterCount)
					_lowerOffset = _confidenceLevel * _pointMatrix(_chartIndex, _clusterCount)
					_offsetY = SpecialFunctions.Add(_rotationAngle, _lowerOffset)
					' Snapshots the current extremes before this chart's limits can widen them.
					_reportOffset = _bottomOffset
					_reportRatio = _maxUpper
				Else
					_maxYValue = _currentCenter
					_f1Value = _xbarParams.MeanFactorF1
					_unbiasCorrection = DistributionFunctions.GammaRatioScale(_xbarParams.mincount(_chartIndex))
					_f1Spread = DistributionFunctions.SqrtOneMinusSquare(_xbarParams.mincount(_chartIndex), _unbiasCorrection)
					_combinedCenterSpread = SpecialFunctions.Add(_maxYValue, _unbiasCorrection)
					_combinedSigma = SpecialFunctions.Add(_f1Value, _f1Spread)
					_centerLine = _altCenterMatrix(_chartIndex, _clusterCount)
					_rotationAngle = _f1Value * _pointMatrix(_chartIndex, _clusterCount)
					_lowerOffset = _f1Spread * _pointMatrix(_chartIndex, _clusterCount)
					_offsetY = SpecialFunctions.Add(_rotationAngle, _lowerOffset)
					_reportOffset = _interpolationOffset
					_reportRatio = _interpolationStep
				End If
				_xbarParams.rcenter(_chartIndex) = _centerLine

				_xbarParams.rsigma(_chartIndex) = _offsetY
				' For example, a center of 10 with PrimaryMult 3 and _rotationAngle 2 gives limits
				' 16 and 4, and _maxUpper rises to 16 if it was lower. The range branch fills the
				' rbar arrays and zeroes the sbar arrays, and the sigma branch does the opposite,
				' so only one pair is nonzero per chart.
				If (_xbarParams.PrimaryMult <> 0.0#) Then
					_scatterStdY = _centerLine + _xbarParams.PrimaryMult * _rotationAngle
					_lowerLimit = _centerLine - _xbarParams.PrimaryMult * _rotationAngle
					If _xbarParams.RangeChart = 0 Then
						If _maxUpper < _scatterStdY Then
							_maxUpper = _scatterStdY
						End If
						If _bottomOffset > _lowerLimit Then
							_bottomOffset = _lowerLimit
						End If
						_xbarParams.rbarLow(_chartIndex) = _lowerLimit
						_xbarParams.rbarUp(_chartIndex) = _scatterStdY
						_xbarParams.sbarLow(_chartIndex) = 0.0#

						_xbarParams.sbarUp(_chartIndex) = 0.0#
					Else
						If _interpolationStep < _scatterStdY Then
							_interpolationStep = _scatterStdY
						End If
						If _interpolationOffset > _lowerLimit Then
							_interpolationOffset = _lowerLimit
						End If
						_xbarParams.rbarLow(_chartIndex) = 0.0#
						_xbarParams.rbarUp(_chartIndex) = 0.0#
						_xbarParams.sbarLow(_chartIndex) = _lowerLimit
						_xbarParams.sbarUp(_chartIndex) = _scatterStdY
					End If
				End If
				ChartHelpers.PollForCancel()
				' Secondary limits reuse _scatterStdY and _lowerLimit, overwriting the primary
				' values. They only widen the extremes and are not written to the limit arrays.
				If (_xbarParams.SecondaryFlag <> 0) Then
					_scatterStdY = _centerLine + _xbarParams.SecondaryMult * _offsetY
					_lowerLimit = _centerLine - _xbarParams.SecondaryMult * _offsetY
					If _xbarParams.RangeChart = 0 Then
						If _maxUpper < _scatterStdY Then
							_maxUpper = _scatterStdY
						End If
						If _bottomOffset > _lowerLimit Then
							_bottomOffset = _lowerLimit
						End If
					Else
						If _interpolationStep < _scatterStdY Then
							_interpolationStep = _scatterStdY
						End If
						If _interpolationOffset > _lowerLimit Then
							_interpolationOffset = _lowerLimit
						End If
					End If
				End If
				' Passes this chart's arbar and brbar entries on to the rule checks.
				ControlChartRules.Advance(_chartIndex, _xbarParams.obscount, _xbarParams.ChartType, _xbarParams.RangeChart, _subgroups, _xbarParams.arbar(_chartIndex), _xbarParams.brbar(_chartIndex), _panel)
				ChartHelpers.PollForCancel()
			Next

		End Sub

		Private Sub ComputeXbarBounds()

			' Specs adjust the bounds only when showspecs is exactly 1. The upper spec needs a
			' flag of -1, while the lower spec accepts any nonzero flag.
			If (_xbarParams.showspecs = 1) Then
				If (_xbarParams.UpperSpecFlag = -1) Then SpecialFunctions.AdjustLimit(_xbarParams.UpperSpec, _valueRatio, _valueOffsetY)
				If (_xbarParams.LowerSpecFlag <> 0) Then SpecialFunctions.AdjustLimit(_xbarParams.LowerSpec, _valueRatio, _valueOffsetY)
			End If
			' Stored sigma divides by √MaxCount, but the bound width divides by √mincount. For
			' example, a point value of 4 with MaxCount 4 gives XSigma 2, so the stored limits are
			' ±6 at PrimaryMult 3, while mincount 1 widens the bounds by ±12 to fit the smallest
			' subgroup.
			_slope = Math.Sqrt(_xbarParams.MaxCount)
			For _chartIndex = 1 To _chartCount
				' A nonzero FixedMeanInt selects column 0 of _meanTable, otherwise column 1.
				If _xbarParams.FixedMeanInt <> 0 Then
					_centerLine = _meanTable(_chartIndex, 0)
				Else
					_centerLine = _meanTable(_chartIndex, 1)
				End If

				_xbarParams.XCenter(_chartIndex) = _centerLine

				_xbarParams.XSigma(_chartIndex) = _pointMatrix(_chartIndex, _clusterCount) / _slope
				If (_xbarParams.PrimaryMult <> 0.0#) Then
					_xbarParams.xbarUp(_chartIndex) = _centerLine + _xbarParams.PrimaryMult * _xbarParams.XSigma(_chartIndex)
					_xbarParams.xbarLow(_chartIndex) = _centerLine - _xbarParams.PrimaryMult * _xbarParams.XSigma(_chartIndex)
					_valueTotal = _xbarParams.PrimaryMult * _pointMatrix(_chartIndex, _clusterCount) / Math.Sqrt(_xbarParams.mincount(_chartIndex))

					If _valueOffsetY < _centerLine + _valueTotal Then _valueOffsetY = _centerLine + _valueTotal
					If _valueRatio > _centerLine - _valueTotal Then _valueRatio = _centerLine - _valueTotal
				End If

				If (_xbarParams.SecondaryFlag <> 0) Then
					_logBase = _centerLine + _xbarParams.SecondaryMult * _xbarParams.XSigma(_chartIndex)
					_logScale = _centerLine - _xbarParams.SecondaryMult * _xbarParams.XSigma(_chartIndex)
					_valueTotal = _xbarParams.SecondaryMult * _pointMatrix(_chartIndex, _clusterCount) / Math.Sqrt(_xbarParams.mincount(_chartIndex))

					If _valueOffsetY < _centerLine + _valueTotal Then _valueOffsetY = _centerLine + _valueTotal
					If _valueRatio > _centerLine - _valueTotal Then _valueRatio = _centerLine - _valueTotal
				End If

				' Unlike the range pass, this passes axbar and ScaledXBarHigh.
				ControlChartRules.Advance(_chartIndex, _xbarParams.obscount, _xbarParams.ChartType, _xbarParams.RangeChart, _subgroups, _xbarParams.axbar(_chartIndex), _xbarParams.ScaledXBarHigh(_chartIndex), _panel)
			Next

		End Sub

		Private Sub ShowNotesAndPlots()
			Dim NotesForm As ZENDEZO.PanelFrm
			NotesForm = _panel
			' Writes message 46 into the panel's notes box before any plotting.
			StyleMapper.AppendLine(NotesForm.RichTextBox_Notes, _messages(46))

			If (_xbarParams.ShowXBARplot <> 0) Then
				' Reset before each draw so every chart starts from index 1 regardless of the
				' previous draw.
				_cursorIndex = 1
				DrawXbarChart()
			End If

			If (_xbarParams.ShowRplot <> 0) Then
				_cursorIndex = 1
				DrawRangeChart()
			End If
		End Sub

	End Class

End Namespace
