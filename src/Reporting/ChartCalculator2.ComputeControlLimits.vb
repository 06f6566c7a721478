' Computes the per-sample center lines, spreads and limit bars for the range and X-bar control
' charts, then builds whichever of those charts is enabled. ComputeControlLimits and
' ComputeXbarPoints each walk chart indices 1 to _maxSampleSize and write per-index results into
' _chartParams arrays. While doing so, they widen running minimum and maximum fields that bound
' every limit seen so far. Each index is then handed to ControlChartRules.Advance. RenderCharts
' posts a note and calls the chart builders, so the two computation passes are expected to have
' filled _chartParams beforehand.
Imports System.Math
Namespace Reporting

#Region "ChartCalculator2"
    Partial Friend NotInheritable Class ChartCalculator2

        ''' <summary>
        ''' _centerLine2 carries the center value for the current index in both loops. _maxY is
        ''' seeded from _lowerSigmaBase on the range-chart path.
        ''' </summary>
        Private _maxY, _lowerSigmaBase, _adjustedCenterLine,
     _adjustedSigma, _centerLine2 As Double

        Private _lowerLimit, _centerLine, _sigmaValue,
     _combinedSpread As Double

        Private _d3Factor, _maximumValue, _estimatedFactor,
    _f1Constant, _kurtosis As Double

        ''' <summary>
        ''' On the range-chart path, _cutoffLow ends up holding the largest upper candidate and
        ''' _cutoffHigh the smallest lower candidate. _effectSize and _marginOfError receive the
        ''' secondary X-bar bounds.
        ''' </summary>
        Private _cutoffLow, _cutoffHigh, _marginOfError,
     _effectSize As Double

        ''' <summary>
        ''' Each index uses one of two formula sets, chosen by RangeChart. RangeChart = 0 uses the
        ''' D3 factor with table lookups; any other value uses the F1 factor with gamma-based terms.
        ''' Both sets reduce to a center, a primary spread (_regressionSlope) and a combined spread
        ''' (_correlation).
        ''' </summary>
        Private Sub ComputeControlLimits()

            For _chartIndex = 1 To _maxSampleSize

                If _chartParams.RangeChart = 0 Then
                    _d3Factor = _chartParams.MeanFactorD3

                    _lowerLimit = _centerLine
                    ' Both lookups are keyed by mincount for this index, so each sample size gets
                    ' its own critical values.
                    _maximumValue = DistributionFunctions.ApproximateCriticalValue(_chartParams.mincount(_chartIndex), _meanTable)
                    _sigmaValue = DistributionFunctions.CriticalValueLookup(_chartParams.mincount(_chartIndex), _sampleValues)
                    _combinedSpread = SpecialFunctions.Add(_lowerLimit, _sigmaValue)

                    _centerLine2 = _covarianceMatrix(_chartIndex, _columnIndex)
                    _regressionSlope = _d3Factor * _centerLineValues(_chartIndex, _columnIndex)
                    _regressionIntercept = _maximumValue * _centerLineValues(_chartIndex, _columnIndex)
                    ' _correlation adds the factor-scaled and lookup-scaled spreads of the same
                    ' column value. It feeds rsigma and the secondary limits.
                    _correlation = SpecialFunctions.Add(_regressionSlope, _regressionIntercept)
                    ' These capture the running lower and upper extremes as they stand before this
                    ' index's candidates are folded in.
                    _aicValue = _minLowerLimit
                    _logLikelihood = _maxUpperLimit

                Else

                    _maxY = _lowerSigmaBase
                    _f1Constant = _chartParams.MeanFactorF1

                    _adjustedCenterLine = DistributionFunctions.GammaRatioScale(_chartParams.mincount(_chartIndex))
                    _kurtosis = DistributionFunctions.SqrtOneMinusSquare(_chartParams.mincount(_chartIndex), _adjustedCenterLine)

                    _adjustedSigma = SpecialFunctions.Add(_maxY, _adjustedCenterLine)
                    _estimatedFactor = SpecialFunctions.Add(_f1Constant, _kurtosis)

                    _centerLine2 = _centerMatrix(_chartIndex, _columnIndex)
                    _regressionSlope = _f1Constant * _centerLineValues(_chartIndex, _columnIndex)
                    _regressionIntercept = _kurtosis * _centerLineValues(_chartIndex, _columnIndex)
                    _correlation = SpecialFunctions.Add(_regressionSlope, _regressionIntercept)
                    ' These are the same snapshots as on the other path, taken from the
                    ' range-chart extremes, so _aicValue holds the lowest lower bound and
                    ' _logLikelihood the highest upper bound.
                    _aicValue = _cutoffHigh
                    _logLikelihood = _cutoffLow

                End If

                _chartParams.rcenter(_chartIndex) = _centerLine2
                _chartParams.rsigma(_chartIndex) = _correlation

                ' Primary limits use only _regressionSlope, never the combined spread. For
                ' example, center 10, slope 2 and PrimaryMult 3 give bars at 16 and 4. A prior
                ' running maximum of 15 then rises to 16.
                If _chartParams.PrimaryMult <> 0 Then
                    _rotationAngle = _centerLine2 + _chartParams.PrimaryMult * _regressionSlope
                    _lowerLimitCandidate = _centerLine2 - _chartParams.PrimaryMult * _regressionSlope

                    If _chartParams.RangeChart = 0 Then

                        If _maxUpperLimit < _rotationAngle Then
                            _maxUpperLimit = _rotationAngle
                        End If

                        If _minLowerLimit > _lowerLimitCandidate Then
                            _minLowerLimit = _lowerLimitCandidate
                        End If

                        _chartParams.rbarLow(_chartIndex) = _lowerLimitCandidate
                        _chartParams.rbarUp(_chartIndex) = _rotationAngle
                        ' Only the bar pair that belongs to the active chart is filled. The other
                        ' pair is zeroed so this index shows no stale values.
                        _chartParams.sbarLow(_chartIndex) = 0
                        _chartParams.sbarUp(_chartIndex) = 0
                    Else
                        If _cutoffLow < _rotationAngle Then
                            _cutoffLow = _rotationAngle
                        End If

                        If _cutoffHigh > _lowerLimitCandidate Then
                            _cutoffHigh = _lowerLimitCandidate
                        End If

                        _chartParams.rbarLow(_chartIndex) = 0
                        _chartParams.rbarUp(_chartIndex) = 0
                        _chartParams.sbarLow(_chartIndex) = _lowerLimitCandidate
                        _chartParams.sbarUp(_chartIndex) = _rotationAngle
                    End If
                End If

                ' This gives a cancellation point between the primary and secondary work for each
                ' index.
                ChartHelpers.PollForCancel()

                ' Secondary limits are scaled by the combined spread and only widen the running
                ' extremes. No per-index bar arrays are written for them.
                If _chartParams.SecondaryFlag <> 0 Then
                    _rotationAngle = _centerLine2 + _chartParams.SecondaryMult * _correlation
                    _lowerLimitCandidate = _centerLine2 - _chartParams.SecondaryMult * _correlation

                    If _chartParams.RangeChart = 0 Then

                        If _maxUpperLimit < _rotationAngle Then
                            _maxUpperLimit = _rotationAngle
                        End If

                        If _minLowerLimit > _lowerLimitCandidate Then
                            _minLowerLimit = _lowerLimitCandidate
                        End If
                    Else
                        If _cutoffLow < _rotationAngle Then
                            _cutoffLow = _rotationAngle
                        End If

                        If _cutoffHigh > _lowerLimitCandidate Then
                            _cutoffHigh = _lowerLimitCandidate
                        End If
                    End If
                End If

                ControlChartRules.Advance(_chartIndex, _chartParams.obscount, _chartParams.ChartType, _chartParams.RangeChart, _chartPoints, _chartParams.arbar(_chartIndex), _chartParams.brbar(_chartIndex), _panel)

                ChartHelpers.PollForCancel()

            Next _chartIndex

        End Sub

        Private Sub ComputeXbarPoints()

            ' Spec limits are adjusted before the loop, ahead of any per-index widening of
            ' _dispersionOffset and _dispersionValue.
            If _chartParams.showspecs = 1 Then
                If _chartParams.UpperSpecFlag = -1 Then
                    SpecialFunctions.AdjustLimit(_chartParams.UpperSpec, _dispersionOffset, _dispersionValue)
                End If

                If _chartParams.LowerSpecFlag <> 0 Then
                    SpecialFunctions.AdjustLimit(_chartParams.LowerSpec, _dispersionOffset, _dispersionValue)
                End If
            End If

            ' Every index divides by the same square root of MaxCount. For example, a column value
            ' of 6 with MaxCount 4 gives XSigma 3.
            _fStatistic = Sqrt(_chartParams.MaxCount)

            For _chartIndex = 1 To _maxSampleSize
                ' A nonzero FixedMeanInt takes the center from column 0 of _designMatrix;
                ' otherwise it comes from column 1.
                If _chartParams.FixedMeanInt <> 0 Then
                    _centerLine2 = _designMatrix(_chartIndex, 0)
                Else
                    _centerLine2 = _designMatrix(_chartIndex, 1)
                End If

                _chartParams.XCenter(_chartIndex) = _centerLine2

                _chartParams.XSigma(_chartIndex) = _centerLineValues(_chartIndex, _columnIndex) / _fStatistic

                If _chartParams.PrimaryMult <> 0 Then
                    _chartParams.xbarUp(_chartIndex) = _centerLine2 + _chartParams.PrimaryMult * _chartParams.XSigma(_chartIndex)
                    _chartParams.xbarLow(_chartIndex) = _centerLine2 - _chartParams.PrimaryMult * _chartParams.XSigma(_chartIndex)

                    ' The running bounds use this index's own mincount, not MaxCount, so they can
                    ' sit outside the drawn bars. For example, value 6, PrimaryMult 3, MaxCount 9
                    ' and mincount 4 give bars at center ±6 but bounds at center ±9.
                    _leverageThreshold = _chartParams.PrimaryMult * _centerLineValues(_chartIndex, _columnIndex) / Math.Sqrt(_chartParams.mincount(_chartIndex))

                    If _dispersionValue < _centerLine2 + _leverageThreshold Then
                        _dispersionValue = _centerLine2 + _leverageThreshold
                    End If

                    If _dispersionOffset > _centerLine2 - _leverageThreshold Then
                        _dispersionOffset = _centerLine2 - _leverageThreshold
                    End If
                End If

                ' The secondary bounds land only in fields, while the running bounds are widened
                ' by the same rule as the primary ones.
                If _chartParams.SecondaryFlag <> 0 Then
                    _effectSize = _centerLine2 + _chartParams.SecondaryMult * _chartParams.XSigma(_chartIndex)
                    _marginOfError = _centerLine2 - _chartParams.SecondaryMult * _chartParams.XSigma(_chartIndex)

                    _leverageThreshold = _chartParams.SecondaryMult * _centerLineValues(_chartIndex, _columnIndex) / Math.Sqrt(_chartParams.mincount(_chartIndex))
                    If _dispersionValue < _centerLine2 + _leverageThreshold Then
                        _dispersionValue = _centerLine2 + _leverageThreshold
                    End If

                    If _dispersionOffset > _centerLine2 - _leverageThreshold Then
                        _dispersionOffset = _centerLine2 - _leverageThreshold
                    End If
                End If

                ' X-bar points pass axbar and ScaledXBarHigh to the same rules routine that the
                ' range loop feeds with arbar and brbar.
                ControlChartRules.Advance(_chartIndex, _chartParams.obscount, _chartParams.ChartType, _chartParams.RangeChart, _chartPoints, _chartParams.axbar(_chartIndex), _chartParams.ScaledXBarHigh(_chartIndex), _panel)

            Next _chartIndex

        End Sub

        ''' <summary>
        ''' The X-bar chart is built before the range chart. _minSampleSize is reset to 1 ahead of
        ''' each builder so that neither sees a value left by the other.
        ''' </summary>
        Private Sub RenderCharts()

            StyleMapper.AppendLine(_panel.RichTextBox_Notes, _messages(46))

            If _chartParams.ShowXBARplot <> 0 Then
                _minSampleSize = 1
                BuildXBarChart()
            End If

            If _chartParams.ShowRplot <> 0 Then
                _minSampleSize = 1
                BuildRangeChart()
            End If
        End Sub

    End Class
#End Region
End Namespace
