' Computes control-chart limits for a mean chart and its companion dispersion chart (range or
' sigma, chosen by RangeChart). ComputeXbarLimits walks every observation point and writes
' per-point limits at the primary and secondary multipliers. ComputeChartLimits walks the bands,
' stores each band's center and limits in _parameters, widens shared envelope fields, and then
' hands the band to ControlChartRules.Advance. Both methods read _sigmaValues, _constantTable,
' _f1Table and _columnIndex but do not fill them, and both call PollForCancel so a long run can be
' stopped.
Imports System.Math
Imports system.Runtime.CompilerServices
Namespace Reporting
    Friend NotInheritable Partial Class ControlChartBuilder2

        Private Sub ComputeXbarLimits()

            ' Flags are compared as 0/1 integers, so a zero sum means neither limit set is wanted
            ' and no point is touched.
            If (_parameters.PrimaryFlag + _parameters.SecondaryFlag) = 0 Then Exit Sub

            ' The two pairs start at opposite extremes: _clampLow and _periodValue at +1.7E+308,
            ' _duration and _naturalFrequency at -1.7E+308. The first pair goes with every
            ' mean-chart limit passed to AdjustLimit, and the second pair with every
            ' dispersion-chart limit.
            _duration = -1.7E+308
            _clampLow = -_duration
            _naturalFrequency = -1.7E+308
            _periodValue = -_naturalFrequency

            For _dataFlag = 1 To _parameters.obscount
                ' Every 1000th point, the loop checks for cancellation and appends the running
                ' point count to the notes box as progress.
                If _dataFlag Mod 1000 = 0 Then
                    ChartHelpers.PollForCancel()
                    With Panel
                        StyleMapper.AppendLine(.RichTextBox_Notes, StringTable.ReadString(570508) & CStr(_dataFlag))
                    End With

                End If
                ' The segment's sign is dropped, so a negative segment uses the same band row as
                ' its positive value.
                _bandCount = Abs(_points(_dataFlag).Segment)
                ' Points with no samples or with segment 0 get no limits. This guard also prevents
                ' Sqrt(0) in the divisor below.
                If _points(_dataFlag).Count > 0 And _bandCount > 0 Then

                    ' This is the standard error of a subgroup mean. For example, sigma 2 with
                    ' Count 4 gives 2/2 = 1, so a PrimaryMult of 3 gives limits of mean ±3.
                    _resultValue = _sigmaValues(_bandCount, _columnIndex) / Sqrt(_points(_dataFlag).Count)

                    ' When FixedMeanInt is 0 the center comes from column 1 of _meanTable;
                    ' otherwise it comes from column 0.
                    If _parameters.FixedMeanInt = 0 Then
                        _parameters.Mean(_bandCount) = _meanTable(_bandCount, 1)
                    Else
                        _parameters.Mean(_bandCount) = _meanTable(_bandCount, 0)
                    End If

                    If _parameters.PrimaryFlag = 1 Then
                        _limitOffset = _parameters.PrimaryMult * _resultValue
                        _points(_dataFlag).XPriLimits.Upper = _parameters.Mean(_bandCount) + _limitOffset
                        _points(_dataFlag).XPriLimits.Lower = _parameters.Mean(_bandCount) - _limitOffset
                        SpecialFunctions.AdjustLimit(_points(_dataFlag).XPriLimits.Upper, _clampLow, _duration)
                        SpecialFunctions.AdjustLimit(_points(_dataFlag).XPriLimits.Lower, _clampLow, _duration)
                    End If

                    If _parameters.SecondaryFlag = 1 Then
                        _limitOffset = _parameters.SecondaryMult * _resultValue
                        _points(_dataFlag).XSecLimits.Upper = _parameters.Mean(_bandCount) + _limitOffset
                        _points(_dataFlag).XSecLimits.Lower = _parameters.Mean(_bandCount) - _limitOffset
                        SpecialFunctions.AdjustLimit(_points(_dataFlag).XSecLimits.Upper, _clampLow, _duration)
                        SpecialFunctions.AdjustLimit(_points(_dataFlag).XSecLimits.Lower, _clampLow, _duration)
                    End If

                    ' From here on, Mean(_bandCount) is overwritten with the dispersion-chart
                    ' center. After the loop it holds that center, not the mean-chart center.
                    If _parameters.RangeChart = 0 Then
                        _parameters.Mean(_bandCount) = _constantTable(_bandCount, _columnIndex)

                        ' The precomputed factor applies only at the full subgroup size. Smaller
                        ' subgroups get a factor computed from their own Count.
                        If _points(_dataFlag).Count = _parameters.MaxCount Then
                            _d3Value = _parameters.MeanFactorD3
                        Else
                            _d3Value = DistributionFunctions.ApproximateCriticalValue(_points(_dataFlag).Count, _countFactors)

                        End If

                        _resultValue = _d3Value * _sigmaValues(_bandCount, _columnIndex)

                    Else
                        If _points(_dataFlag).Count = _parameters.MaxCount Then
                            _f1Value = _parameters.MeanFactorF1
                        Else
                            ' The F1 factor for a short subgroup is built in two steps: a scale
                            ' from GammaRatioScale, which is then passed to SqrtOneMinusSquare.
                            _combinedRange = DistributionFunctions.GammaRatioScale(_points(_dataFlag).Count)

                            _f1Value = DistributionFunctions.SqrtOneMinusSquare(_points(_dataFlag).Count, _combinedRange)
                        End If

                        _parameters.Mean(_bandCount) = _f1Table(_bandCount, _columnIndex)
                        _resultValue = _f1Value * _sigmaValues(_bandCount, _columnIndex)
                    End If

                    If _parameters.PrimaryFlag = 1 Then
                        _limitOffset = _parameters.PrimaryMult * _resultValue
                        _points(_dataFlag).Rprilimits.Upper = _parameters.Mean(_bandCount) + _limitOffset

                        ' A dispersion statistic cannot be negative, so the lower limit is floored
                        ' at 0. For example, center 2 with offset 3 would give -1, which is stored
                        ' as 0.
                        If _parameters.Mean(_bandCount) - _limitOffset < 0 Then     'Suppress negative limit
                            _points(_dataFlag).Rprilimits.Lower = 0
                        Else
                            _points(_dataFlag).Rprilimits.Lower = _parameters.Mean(_bandCount) - _limitOffset
                        End If

                        SpecialFunctions.AdjustLimit(_points(_dataFlag).Rprilimits.Upper, _periodValue, _naturalFrequency)
                        SpecialFunctions.AdjustLimit(_points(_dataFlag).Rprilimits.Lower, _periodValue, _naturalFrequency)
                    End If

                    If _parameters.SecondaryFlag = 1 Then
                        _limitOffset = _parameters.SecondaryMult * _resultValue
                        _points(_dataFlag).RSecLimits.Upper = _parameters.Mean(_bandCount) + _limitOffset

                        If _parameters.Mean(_bandCount) - _limitOffset < 0 Then     'Suppress negative limit
                            _points(_dataFlag).RSecLimits.Lower = 0
                        Else

                            _points(_dataFlag).RSecLimits.Lower = _parameters.Mean(_bandCount) - _limitOffset
                        End If

                        SpecialFunctions.AdjustLimit(_points(_dataFlag).RSecLimits.Upper, _periodValue, _naturalFrequency)
                        SpecialFunctions.AdjustLimit(_points(_dataFlag).RSecLimits.Lower, _periodValue, _naturalFrequency)
                    End If

                End If

            Next


            ' This final poll covers the tail of the loop that ran after the last 1000-multiple
            ' check.
            ChartHelpers.PollForCancel()

        End Sub

        ''' <summary>
        ''' Builds the limits per band, where ComputeXbarLimits works per point. Each band's factors
        ''' come from its minimum subgroup count, and the loop bound is the field _obsCount, not
        ''' _parameters.obscount.
        ''' </summary>
        Private Sub ComputeChartLimits()

            For _bandCount = 1 To _obsCount
                If _parameters.RangeChart = 0 Then
                    _d3Constant = _parameters.MeanFactorD3
                    _baseValue = _maxLoad

                    ' The per-count critical value, scaled by band sigma, becomes
                    ' _accumulatedTotal. The MaxCount constant, scaled by sigma, becomes _offsetY.
                    ' The two are combined into _offsetX.
                    _deviation = DistributionFunctions.ApproximateCriticalValue(_parameters.mincount(_bandCount), _countFactors)
                    _sigmaFactor = DistributionFunctions.CriticalValueLookup(_parameters.mincount(_bandCount), _varianceFactors)
                    _chartScale = SpecialFunctions.Add(_baseValue, _sigmaFactor)

                    _center = _constantTable(_bandCount, _columnIndex)

                    _offsetY = _d3Constant * _sigmaValues(_bandCount, _columnIndex)
                    _accumulatedTotal = _deviation * _sigmaValues(_bandCount, _columnIndex)

                    _offsetX = SpecialFunctions.Add(_offsetY, _accumulatedTotal)

                    _gain = _density
                    _bias = _maxRangeLimit
                Else
                    _lastRangeCenter = _rangeCenter
                    _f1Factor = _parameters.MeanFactorF1

                    ' In the F1 path, GammaRatioScale and SqrtOneMinusSquare run with the band's
                    ' minimum count, mirroring the short-subgroup branch of ComputeXbarLimits.
                    _rangeSigma = DistributionFunctions.GammaRatioScale(_parameters.mincount(_bandCount))
                    _sigmaSampled = DistributionFunctions.SqrtOneMinusSquare(_parameters.mincount(_bandCount), _rangeSigma)

                    _combinedRange = SpecialFunctions.Add(_lastRangeCenter, _rangeSigma)
                    _f1Value = SpecialFunctions.Add(_f1Factor, _sigmaSampled)

                    _center = _f1Table(_bandCount, _columnIndex)

                    _offsetY = _f1Factor * _sigmaValues(_bandCount, _columnIndex)
                    _accumulatedTotal = _sigmaSampled * _sigmaValues(_bandCount, _columnIndex)

                    _offsetX = SpecialFunctions.Add(_offsetY, _accumulatedTotal)

                    _gain = _minRangeChartLimit
                    _bias = _maxRangeChartLimit
                End If

                ' The center and the combined _offsetX are recorded per band whether or not any
                ' limit flag is set.
                _parameters.rcenter(_bandCount) = _center
                _parameters.rsigma(_bandCount) = _offsetX

                ' PrimaryMult is tested as a number, so any nonzero multiplier enables this block.
                ' These limits use _offsetY, the MaxCount-based offset, not _offsetX.
                If _parameters.PrimaryMult Then

                    _deltaTheta = _center + _parameters.PrimaryMult * _offsetY
                    _lowerLimit = _center - _parameters.PrimaryMult * _offsetY

                    ' Only the chart type in use gets real limits. The other pair (rbar or sbar)
                    ' is set to 0. The lower limit is stored without the zero floor that
                    ' ComputeXbarLimits applies per point.
                    If _parameters.RangeChart = 0 Then
                        ' The envelope fields only grow outward across bands: the maximum takes
                        ' the highest upper limit seen and the minimum the lowest lower limit.
                        If _maxRangeLimit < _deltaTheta Then _maxRangeLimit = _deltaTheta
                        If _density > _lowerLimit Then _density = _lowerLimit

                        _parameters.rbarLow(_bandCount) = _lowerLimit
                        _parameters.rbarUp(_bandCount) = _deltaTheta

                        _parameters.sbarLow(_bandCount) = 0
                        _parameters.sbarUp(_bandCount) = 0
                    Else
                        If _maxRangeChartLimit < _deltaTheta Then _maxRangeChartLimit = _deltaTheta
                        If _minRangeChartLimit > _lowerLimit Then _minRangeChartLimit = _lowerLimit

                        _parameters.rbarLow(_bandCount) = 0
                        _parameters.rbarUp(_bandCount) = 0

                        _parameters.sbarLow(_bandCount) = _lowerLimit
                        _parameters.sbarUp(_bandCount) = _deltaTheta
                    End If
                End If
                ChartHelpers.PollForCancel()
                ' The secondary limits use _offsetX. They only widen the envelope and are not
                ' stored per band.
                If _parameters.SecondaryFlag Then

                    _deltaTheta = _center + _parameters.SecondaryMult * _offsetX
                    _lowerLimit = _center - _parameters.SecondaryMult * _offsetX

                    If _parameters.RangeChart = 0 Then
                        If _maxRangeLimit < _deltaTheta Then _maxRangeLimit = _deltaTheta
                        If _density > _lowerLimit Then _density = _lowerLimit
                    Else
                        If _maxRangeChartLimit < _deltaTheta Then _maxRangeChartLimit = _deltaTheta
                        If _minRangeChartLimit > _lowerLimit Then _minRangeChartLimit = _lowerLimit
                    End If

                End If

                ' Advance runs once per band, after that band's limits and the envelope have been
                ' updated. It receives the whole point array and the band's arbar/brbar values.
                ControlChartRules.Advance(_bandCount, _parameters.obscount, _parameters.ChartType, _parameters.RangeChart, _points, _parameters.arbar(_bandCount), _parameters.brbar(_bandCount), Panel)
                ChartHelpers.PollForCancel()
            Next
        End Sub


    End Class
End Namespace
