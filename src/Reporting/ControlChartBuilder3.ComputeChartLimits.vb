' Computes per-segment control limits for a range/sigma chart and for an X-bar chart, stores them
' in _chartParams, then draws whichever charts and histograms are switched on. Both limit routines
' loop over segments 1 to _degreesOfFreedom and take each segment's spread from _scaleFactors at
' column _chartColumn. As they go, they widen running extremes held in fields, starting from
' whatever those fields hold on entry. Each segment's results are then handed to
' ControlChartRules.Advance. BuildChartPlots only sets _fitIndex before each plot and pools raw
' data from _segments for the histograms.
Namespace Reporting
Partial Friend NotInheritable Class ControlChartBuilder3
#Region "Methods"
	''' <summary>
	''' For each segment, picks a center and a spread for the range chart (RangeChart = 0) or the
	''' alternative chart, stores them, and builds limits from the primary and secondary
	''' multipliers.
	''' </summary>
	Private Sub ComputeChartLimits()
		For _segmentIndex = 1 To _degreesOfFreedom
			If _chartParams.RangeChart = 0 Then
				_multiplierScale = _chartParams.d3mc
				_minimumValue = _d2Constant
				_scaledLimit = DistributionFunctions.ApproximateCriticalValue(_chartParams.mincount(_segmentIndex), _sampleSizeFactors)
				_derivedSigma = DistributionFunctions.CriticalValueLookup(_chartParams.mincount(_segmentIndex), _dataValues)
				_combinedVariance = SpecialFunctions.Add(_minimumValue, _derivedSigma)
				_axisMaximum = _centerGrid(_segmentIndex, _chartColumn)
				' _gammaValue is the constant-scaled spread used for the primary limits.
				' _deltaValue combines it with _epsilonValue and is stored as the sigma and used
				' for the secondary limits.
				_gammaValue = _multiplierScale * _scaleFactors(_segmentIndex, _chartColumn)
				_epsilonValue = _scaledLimit * _scaleFactors(_segmentIndex, _chartColumn)
				_deltaValue = SpecialFunctions.Add(_gammaValue, _epsilonValue)

				_posteriorValue = _centerLine
				_priorValue = _lowerControlLimit

			Else

				_bottomMargin = _c3Constant
				_alphaLevel = _chartParams.f1mc

				_labelFontSize = DistributionFunctions.GammaRatioScale(_chartParams.mincount(_segmentIndex))
				_betaLevel = DistributionFunctions.SqrtOneMinusSquare(_chartParams.mincount(_segmentIndex), _labelFontSize)
				_axisMinimum = SpecialFunctions.Add(_bottomMargin, _labelFontSize)
				_f1Factor = SpecialFunctions.Add(_alphaLevel, _betaLevel)

				_axisMaximum = _interceptMatrix(_segmentIndex, _chartColumn)
				_gammaValue = _alphaLevel * _scaleFactors(_segmentIndex, _chartColumn)
				_epsilonValue = _betaLevel * _scaleFactors(_segmentIndex, _chartColumn)
				_deltaValue = SpecialFunctions.Add(_gammaValue, _epsilonValue)
				_posteriorValue = _minLowerBoundRange
				_priorValue = _maxUpperBoundRange
			End If
			' Center and sigma are written for every segment, even when both multipliers are off.
			_chartParams.rcenter(_segmentIndex) = _axisMaximum
			_chartParams.rsigma(_segmentIndex) = _deltaValue

			' Worked example: center 10, PrimaryMult 3, _gammaValue 2 gives an upper limit of 16
			' and a lower limit of 4.
			If _chartParams.PrimaryMult <> 0 Then
				_axisScale = _axisMaximum + _chartParams.PrimaryMult * _gammaValue
				_kurtosisValue = _axisMaximum - _chartParams.PrimaryMult * _gammaValue

				If _chartParams.RangeChart = 0 Then
					' Despite its name, _lowerControlLimit collects the largest upper limit over
					' all segments, and _centerLine collects the smallest lower limit.
					If _lowerControlLimit < _axisScale Then _
						_lowerControlLimit = _axisScale
					If _centerLine > _kurtosisValue Then _
						_centerLine = _kurtosisValue

					_chartParams.rbarLow(_segmentIndex) = _kurtosisValue
					_chartParams.rbarUp(_segmentIndex) = _axisScale
					' Only the limit pair that belongs to the active chart type is filled in; the
					' other pair is zeroed for this segment.
					_chartParams.sbarLow(_segmentIndex) = 0
					_chartParams.sbarUp(_segmentIndex) = 0
				Else
					If _maxUpperBoundRange < _axisScale Then _
						_maxUpperBoundRange = _axisScale
					If _minLowerBoundRange > _kurtosisValue Then _
						_minLowerBoundRange = _kurtosisValue
					_chartParams.rbarLow(_segmentIndex) = 0
					_chartParams.rbarUp(_segmentIndex) = 0
					_chartParams.sbarLow(_segmentIndex) = _kurtosisValue
					_chartParams.sbarUp(_segmentIndex) = _axisScale
				End If
			End If

			' The cancel check runs between steps, so a long segment loop can be stopped.
			ChartHelpers.PollForCancel()

			' The secondary band is built from _deltaValue, not _gammaValue. It only widens the
			' running extremes and stores no per-segment limits.
			If _chartParams.SecondaryFlag <> 0 Then
				_axisScale = _axisMaximum + _chartParams.SecondaryMult * _deltaValue
				_kurtosisValue = _axisMaximum - _chartParams.SecondaryMult * _deltaValue

				If _chartParams.RangeChart = 0 Then
					If _lowerControlLimit < _axisScale Then _
						_lowerControlLimit = _axisScale
					If _centerLine > _kurtosisValue Then _
						_centerLine = _kurtosisValue
				Else
					If _maxUpperBoundRange < _axisScale Then _
						_maxUpperBoundRange = _axisScale
					If _minLowerBoundRange > _kurtosisValue Then _
						_minLowerBoundRange = _kurtosisValue
				End If
			End If

			' The a/b coefficients for this segment come from arbar/brbar and are passed along
			' with the segment data.
			ControlChartRules.Advance(_segmentIndex, _chartParams.obscount,
			 _chartParams.ChartType, _chartParams.RangeChart, _segments, _chartParams.arbar(_segmentIndex),
			  _chartParams.brbar(_segmentIndex), _panel)

			ChartHelpers.PollForCancel()
		Next
	End Sub

	''' <summary>
	''' Spec limits are applied through AdjustLimit first, using the current extremes. The segment
	''' loop then widens those same extremes.
	''' </summary>
	Private Sub ComputeXbarLimits()
		If _chartParams.showspecs = 1 Then
			If _chartParams.UpperSpecFlag = -1 Then
				SpecialFunctions.AdjustLimit(_chartParams.UpperSpec, _adjustedValue, _normalizedValue)
			End If
			If _chartParams.LowerSpecFlag <> 0 Then
				SpecialFunctions.AdjustLimit(_chartParams.LowerSpec, _adjustedValue, _normalizedValue)
			End If
		End If

		' Per-point sigma is divided by the square root of the largest subgroup count.
		_meanSquare = System.Math.Sqrt(_chartParams.MaxCount)

		For _segmentIndex = 1 To _degreesOfFreedom
			' A nonzero FixedMeanInt takes the center from column 0 of the table; otherwise column
			' 1 is used.
			If _chartParams.FixedMeanInt <> 0 Then
				_axisMaximum = _centerLineTable(_segmentIndex, 0)
			Else
				_axisMaximum = _centerLineTable(_segmentIndex, 1)
			End If

			_chartParams.XCenter(_segmentIndex) = _axisMaximum
			' Worked example: scale 4 and MaxCount 4 give an XSigma of 2.
			_chartParams.XSigma(_segmentIndex) = _scaleFactors(_segmentIndex, _chartColumn) / _meanSquare

			If _chartParams.PrimaryMult <> 0 Then
				_chartParams.xbarUp(_segmentIndex) = _axisMaximum + _chartParams.PrimaryMult * _chartParams.XSigma(_segmentIndex)
				_chartParams.xbarLow(_segmentIndex) = _axisMaximum - _chartParams.PrimaryMult * _chartParams.XSigma(_segmentIndex)
				' The width used for the extremes divides by the square root of this segment's
				' smallest count, so the extremes can be wider than the stored limits. With
				' PrimaryMult 3, scale 4 and mincount 1, the width is 12, while the stored limits
				' sit 6 from the center.
				_gainValue = _chartParams.PrimaryMult * _scaleFactors(_segmentIndex, _chartColumn) / System.Math.Sqrt(_chartParams.mincount(_segmentIndex))
				If _normalizedValue < _axisMaximum + _gainValue Then _
					_normalizedValue = _axisMaximum + _gainValue
				If _adjustedValue > _axisMaximum - _gainValue Then _
					_adjustedValue = _axisMaximum - _gainValue
			End If

			' Secondary limits use the same smallest-count width to widen the extremes.
			If _chartParams.SecondaryFlag <> 0 Then
				_chiSquare = _axisMaximum + _chartParams.SecondaryMult * _chartParams.XSigma(_segmentIndex)
				_tScore = _axisMaximum - _chartParams.SecondaryMult * _chartParams.XSigma(_segmentIndex)
				_gainValue = _chartParams.SecondaryMult * _scaleFactors(_segmentIndex, _chartColumn) / System.Math.Sqrt(_chartParams.mincount(_segmentIndex))
				If _normalizedValue < _axisMaximum + _gainValue Then _
					_normalizedValue = _axisMaximum + _gainValue
				If _adjustedValue > _axisMaximum - _gainValue Then _
					_adjustedValue = _axisMaximum - _gainValue
			End If

			ControlChartRules.Advance(_segmentIndex, _chartParams.obscount,
			 _chartParams.ChartType, _chartParams.RangeChart, _segments, _chartParams.axbar(_segmentIndex),
			  _chartParams.bxbar(_segmentIndex), _panel)
		Next

	End Sub

	Private Sub BuildChartPlots()
		Dim allValues() As Double
		Dim allCount As Integer
		Dim segmentValues() As Double
		Dim segmentCount As Integer

		StyleMapper.AppendLine(_panel.RichTextBox_Notes, _messages(46))

		If _chartParams.ShowXBARplot <> 0 Then
			' _fitIndex 1 selects the ordering entry used by the time-series charts; histograms
			' use entry 2.
			_fitIndex = 1
			BuildXbarChart()
		End If

		If _chartParams.ShowEwmaXbar <> 0 Then
			_fitIndex = 1
			BuildEwmaChart()
		End If

		If _chartParams.ShowMA <> 0 Then
			_fitIndex = 1
			PopulateXChart()
		End If

		If _chartParams.showCusum <> 0 Then
			_fitIndex = 1
			BuildCusumChart()
		End If

		If _chartParams.ShowRplot <> 0 Then
			_fitIndex = 1
			PopulateRangeChart()
		End If

		If _chartParams.ShowEwmaR <> 0 Then
			_fitIndex = 1
			PlotSubgroups()
		End If


		If _chartParams.ShowHistogram <> 0 Then
			_fitIndex = 2

			' With zero or one segment, all data goes into a single histogram. Otherwise each
			' segment gets its own histogram.
			Select Case _chartParams.CalcRows.NumSegments
				Case 0, 1
					' The buffer is sized NumVars times obscount, with values filled from index 1.
					' This assumes no observation carries more than NumVars raw values.
					ReDim allValues(_chartParams.NumVars * _chartParams.obscount)
					allCount = 0
					For _segmentIndex2 = 1 To _chartParams.obscount
						' Observations with Segment 0 or below are left out of the pooled
						' histogram.
						If _segments(_segmentIndex2).Segment > 0 Then
							For _rawIndex = 1 To _segments(_segmentIndex2).NumRawData
								allCount = allCount + 1
								allValues(allCount) = _segments(_segmentIndex2).RawData(_rawIndex)
							Next
						End If
					Next

					' The array is trimmed to the filled length. Slot 0 stays unused, and allCount
					' tells the renderer how many values there are.
					ReDim Preserve allValues(allCount)
					PlotRenderer2.ShowHistogram("", _panelObjects(20).V(0), CInt(_panelObjects(21).V(0)),
					 _panelObjects(20).PlotSubType, _orderIndexes(_fitIndex), _axisLabels, allCount,
					 allValues, StringTable.ReadString(39448), StringTable.ReadString(201744), _panel, 0)

				Case Else
					For _segmentIndex = 1 To _chartParams.CalcRows.NumSegments
						ReDim segmentValues(_chartParams.NumVars * _chartParams.obscount)

						' InputType 1 titles the histogram by its first and last rows. StageType 1
						' adds the segment number to the base label. Otherwise only the base label
						' is used.
						If _chartParams.InputType = 1 Then
							_chartSuffix = StringTable.ReadString(1018398) & _chartParams.CalcRows.rFirst(_segmentIndex) & StringTable.ReadString(946523) & _chartParams.CalcRows.RLast(_segmentIndex) & _baseLabel
						ElseIf _chartParams.StageType = 1 Then
							_chartSuffix = _baseLabel & StringTable.ReadString(946955) & _segmentIndex
						Else
							_chartSuffix = _baseLabel
						End If

						segmentCount = 0
						For _segmentIndex2 = 1 To _chartParams.obscount
							' Only observations whose Segment equals this segment's number are
							' collected, so each value lands in exactly one per-segment histogram.
							If _segments(_segmentIndex2).Segment = _segmentIndex Then
								For _rawIndex = 1 To _segments(_segmentIndex2).NumRawData
									segmentCount = segmentCount + 1
									segmentValues(segmentCount) = _segments(_segmentIndex2).RawData(_rawIndex)
								Next
							End If
						Next
						ReDim Preserve segmentValues(segmentCount)

						' The segment's suffix is appended to the shared histogram title string.
						PlotRenderer2.ShowHistogram("", _panelObjects(20).V(0), CInt(_panelObjects(21).V(0)),
						 _panelObjects(20).PlotSubType, _orderIndexes(_fitIndex), _axisLabels, segmentCount,
						 segmentValues, StringTable.ReadString(39448) & _chartSuffix, StringTable.ReadString(201744), _panel, 0)
					Next
			End Select
		End If

	End Sub

#End Region
End Class
End Namespace
