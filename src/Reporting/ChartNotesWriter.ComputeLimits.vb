' Works out per-group control limits for a spread chart (rbar or sbar, chosen by RangeChart) and
' for an x-bar chart, then appends a notes line and builds the enabled plots. Both limit methods
' loop over groups 1 to _groupCount, using the shared field _currentIndex as the loop variable.
' They read _sigmaTable at column _columnIndex. They write centers, sigmas and bounds into the
' _parameters arrays. They widen running min/max fields that persist across groups and calls, so
' those fields must hold sensible starting values first. Each group ends with
' ControlChartRules.Advance, and ComputeLimits also polls for cancellation.
Namespace Reporting
    Partial Friend NotInheritable Class ChartNotesWriter

        ''' <summary>
        ''' For each group, picks a center and sigma for the spread chart, stores them, and derives
        ''' primary and secondary bounds from them. Any bound that falls outside the running
        ''' extremes pushes those extremes outward.
        ''' </summary>
        Private Sub ComputeLimits()
            ' Groups are 1-based. When _groupCount is below 1 the body never runs and no arrays
            ' are touched.
            For _currentIndex = 1 To _groupCount
                ' With RangeChart equal to 0, the loop uses the D3 factor, _factorMatrix and
                ' _minLimit/_maxLimit. Otherwise it uses the F1 factor, _rangeValues and
                ' _minRangeLimit/_maxRangeLimit.
                If _parameters.RangeChart = 0 Then
                    _d3Factor = _parameters.MeanFactorD3
                    _previousDerivedLimit = _derivedLimit
                    _curveTension = DistributionFunctions.ApproximateCriticalValue(_parameters.mincount(_currentIndex), _coordinatesY)
                    _correlationValue = DistributionFunctions.CriticalValueLookup(_parameters.mincount(_currentIndex), _coordinatesX)
                    _combinedSpread = SpecialFunctions.Add(_previousDerivedLimit, _correlationValue)
                    _dataMean = _factorMatrix(_currentIndex, _columnIndex)
                    ' _priorWeight alone sets the primary bounds below. _groupSigma, the Add of
                    ' both weights, sets the secondary bounds.
                    _priorWeight = _d3Factor * _sigmaTable(_currentIndex, _columnIndex)
                    _posteriorWeight = _curveTension * _sigmaTable(_currentIndex, _columnIndex)
                    _groupSigma = SpecialFunctions.Add(_priorWeight, _posteriorWeight)
                    ' These keep the extremes as they stood before this group widens them.
                    _auxiliaryScale = _minLimit
                    _auxiliaryBias = _maxLimit
                Else
                    _previousMeanTotal = _lastMeanTotal
                    _f1Factor = _parameters.MeanFactorF1
                    _scaleRange = DistributionFunctions.GammaRatioScale(_parameters.mincount(_currentIndex))
                    _sigmaFactor = DistributionFunctions.SqrtOneMinusSquare(_parameters.mincount(_currentIndex), _scaleRange)
                    _combinedSpreadA = SpecialFunctions.Add(_previousMeanTotal, _scaleRange)
                    _combinedSigmaB = SpecialFunctions.Add(_f1Factor, _sigmaFactor)
                    _dataMean = _rangeValues(_currentIndex, _columnIndex)
                    _priorWeight = _f1Factor * _sigmaTable(_currentIndex, _columnIndex)
                    _posteriorWeight = _sigmaFactor * _sigmaTable(_currentIndex, _columnIndex)
                    _groupSigma = SpecialFunctions.Add(_priorWeight, _posteriorWeight)
                    _auxiliaryScale = _minRangeLimit
                    _auxiliaryBias = _maxRangeLimit
                End If

                ' Center and sigma are stored before the multiplier checks, so they are recorded
                ' even when both multipliers are off.
                _parameters.rcenter(_currentIndex) = _dataMean
                _parameters.rsigma(_currentIndex) = _groupSigma

                ' Example: mean 10, PrimaryMult 3 and _priorWeight 0.5 give bounds 11.5 and 8.5.
                ' If _maxLimit was 11, it rises to 11.5.
                If _parameters.PrimaryMult <> 0 Then
                    _kurtosisValue = _dataMean + _parameters.PrimaryMult * _priorWeight
                    _lowerBound = _dataMean - _parameters.PrimaryMult * _priorWeight
                    If _parameters.RangeChart = 0 Then
                        If _maxLimit < _kurtosisValue Then
                            _maxLimit = _kurtosisValue
                        End If
                        If _minLimit > _lowerBound Then
                            _minLimit = _lowerBound
                        End If
                        ' Only the array pair for the active chart kind gets the bounds. The other
                        ' pair is set to 0 for this group.
                        _parameters.rbarLow(_currentIndex) = _lowerBound
                        _parameters.rbarUp(_currentIndex) = _kurtosisValue
                        _parameters.sbarLow(_currentIndex) = 0
                        _parameters.sbarUp(_currentIndex) = 0
                    Else
                        If _maxRangeLimit < _kurtosisValue Then
                            _maxRangeLimit = _kurtosisValue
                        End If
                        If _minRangeLimit > _lowerBound Then
                            _minRangeLimit = _lowerBound
                        End If
                        _parameters.rbarLow(_currentIndex) = 0
                        _parameters.rbarUp(_currentIndex) = 0
                        _parameters.sbarLow(_currentIndex) = _lowerBound
                        _parameters.sbarUp(_currentIndex) = _kurtosisValue
                    End If
                End If

                ' Cancellation is polled twice per group, once between the primary and secondary
                ' steps and once after Advance.
                ChartHelpers.PollForCancel()

                ' Secondary bounds only widen the extremes. They are not stored in any per-group
                ' array.
                If _parameters.SecondaryFlag <> 0 Then
                    _kurtosisValue = _dataMean + _parameters.SecondaryMult * _groupSigma
                    _lowerBound = _dataMean - _parameters.SecondaryMult * _groupSigma
                    If _parameters.RangeChart = 0 Then
                        If _maxLimit < _kurtosisValue Then
                            _maxLimit = _kurtosisValue
                        End If
                        If _minLimit > _lowerBound Then
                            _minLimit = _lowerBound
                        End If
                    Else
                        If _maxRangeLimit < _kurtosisValue Then
                            _maxRangeLimit = _kurtosisValue
                        End If
                        If _minRangeLimit > _lowerBound Then
                            _minRangeLimit = _lowerBound
                        End If
                    End If
                End If

                ' Advance receives this group's arbar and brbar entries along with the chart
                ' settings.
                ControlChartRules.Advance(_currentIndex, _parameters.obscount, _parameters.ChartType, _parameters.RangeChart, XbarPoints, _parameters.arbar(_currentIndex), _parameters.brbar(_currentIndex), _panel)
                ChartHelpers.PollForCancel()
            Next
        End Sub

        ''' <summary>
        ''' Sets the x-bar center and sigma for each group, stores the primary bounds, and widens
        ''' _valueKurtosis and _valueSkew, which act as the running low and high.
        ''' </summary>
        Private Sub ComputeXbarLimits()
            ' Spec limits are passed with the running extremes to AdjustLimit before any group
            ' bound is considered.
            If _parameters.showspecs = 1 Then
                If _parameters.UpperSpecFlag = -1 Then
                    SpecialFunctions.AdjustLimit(_parameters.UpperSpec, _valueKurtosis, _valueSkew)
                End If
                If _parameters.LowerSpecFlag <> 0 Then
                    SpecialFunctions.AdjustLimit(_parameters.LowerSpec, _valueKurtosis, _valueSkew)
                End If
            End If

            ' The per-group sigma is divided by the square root of MaxCount. For example, sigma 2
            ' with MaxCount 4 gives an XSigma of 1.
            _bandWidth = Math.Sqrt(_parameters.MaxCount)

            For _currentIndex = 1 To _groupCount
                ' A nonzero FixedMeanInt takes the center from column 0 of _centerValues;
                ' otherwise it comes from column 1.
                If _parameters.FixedMeanInt <> 0 Then
                    _dataMean = _centerValues(_currentIndex, 0)
                Else
                    _dataMean = _centerValues(_currentIndex, 1)
                End If

                _parameters.XCenter(_currentIndex) = _dataMean
                _parameters.XSigma(_currentIndex) = _sigmaTable(_currentIndex, _columnIndex) / _bandWidth

                If _parameters.PrimaryMult <> 0 Then
                    _parameters.xbarUp(_currentIndex) = _dataMean + _parameters.PrimaryMult * _parameters.XSigma(_currentIndex)
                    _parameters.xbarLow(_currentIndex) = _dataMean - _parameters.PrimaryMult * _parameters.XSigma(_currentIndex)
                    ' Unlike XSigma, this divides by the group's own mincount. Example: sigma 2,
                    ' PrimaryMult 3 and mincount 4 give 3, so with mean 10 the high becomes at
                    ' least 13 and the low at most 7.
                    _valueScale = _parameters.PrimaryMult * _sigmaTable(_currentIndex, _columnIndex) / Math.Sqrt(_parameters.mincount(_currentIndex))
                    If _valueSkew < _dataMean + _valueScale Then
                        _valueSkew = _dataMean + _valueScale
                    End If
                    If _valueKurtosis > _dataMean - _valueScale Then
                        _valueKurtosis = _dataMean - _valueScale
                    End If
                End If

                If _parameters.SecondaryFlag <> 0 Then
                    ' These fields are overwritten each pass, so after the loop only the last
                    ' group's secondary bounds remain.
                    _rulerSpread = _dataMean + _parameters.SecondaryMult * _parameters.XSigma(_currentIndex)
                    _rulerMidpoint = _dataMean - _parameters.SecondaryMult * _parameters.XSigma(_currentIndex)
                    _valueScale = _parameters.SecondaryMult * _sigmaTable(_currentIndex, _columnIndex) / Math.Sqrt(_parameters.mincount(_currentIndex))
                    If _valueSkew < _dataMean + _valueScale Then
                        _valueSkew = _dataMean + _valueScale
                    End If
                    If _valueKurtosis > _dataMean - _valueScale Then
                        _valueKurtosis = _dataMean - _valueScale
                    End If
                End If

                ' Unlike ComputeLimits, this loop never polls for cancellation.
                ControlChartRules.Advance(_currentIndex, _parameters.obscount, _parameters.ChartType, _parameters.RangeChart, XbarPoints, _parameters.axbar(_currentIndex), _parameters.ScaledXBarHigh(_currentIndex), _panel)
            Next
        End Sub

        ''' <summary>
        ''' Writes footer entry 46 to the notes box, then builds each plot whose show flag is
        ''' nonzero, x-bar first.
        ''' </summary>
        Private Sub UpdateNotesAndPlots()
            StyleMapper.AppendLine(_panel.RichTextBox_Notes, _footerLines(46))

            If _parameters.ShowXBARplot <> 0 Then
                ' SeriesIndex is reset before each build, so the range chart starts at 1 whatever
                ' the x-bar build left in it.
                SeriesIndex = 1
                BuildXbarChart()
            End If

            If _parameters.ShowRplot <> 0 Then
                SeriesIndex = 1
                BuildRangeChart()
            End If
        End Sub

    End Class
End Namespace
