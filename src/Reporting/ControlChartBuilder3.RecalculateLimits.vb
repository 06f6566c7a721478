' Re-estimates the centre line and sigma estimates of one segment of an X-bar chart by repeatedly
' dropping points that fall outside the current limits. RecalculateLimits works entirely on shared
' class fields. It seeds working arrays from the segment's starting limits and runs _fixedCount
' passes. Each pass keeps only the in-limit subgroups and recomputes the weighted mean, average
' range, average SD and pooled sigma. For single-observation data it then runs a second trimmed
' pass over raw row values, and finally copies the results into the output tables. _segmentIndex
' must be set and _segments filled for indices 1 to obscount before the call.
Namespace Reporting
Partial Friend NotInheritable Class ControlChartBuilder3
#Region "Shared Variables"
	
	' Variable Definitions
	Private _upperBandWidth As Double
#End Region
	
#Region "XBAR and S chart limits"
    Private Sub RecalculateLimits()

        StyleMapper.AppendLine(_panel.RichTextBox_Notes, _messages(134))
        ' Columns 0 to 3 are copied so the passes refine working copies, while _plotGrid and
        ' _leftMatrix keep the starting values that the single-observation pass and the final
        ' column-0 copy read again.
        For _rawIndex = 0 To 3
            _gridWeights(_segmentIndex, _rawIndex) = _plotGrid(_segmentIndex, _rawIndex)
            _centerLines(_segmentIndex, _rawIndex) = _leftMatrix(_segmentIndex, _rawIndex)
        Next

        _multiplierScale = _chartParams.MeanFactorD3
        ' Each pass takes its sigma from column _chartColumn of _gridWeights as the previous pass
        ' left it, so the band moves as points are dropped.
        For _pointCount2 = 1 To _fixedCount
            ' Caps the spread a subgroup may have in the subgroup branch, e.g. sigma 2,
            ' _d2Constant 2, _lowerBound 3 and MeanFactorD3 0.5 give 2*(2+1.5)=7.
            If _chartParams.MaxCount > 1 Then
                If _chartParams.RangeChart = 0 Then
                    _rangeLimit = _gridWeights(_segmentIndex, _chartColumn) * (_d2Constant + _lowerBound * _chartParams.MeanFactorD3)
                Else
                    _rangeLimit = _gridWeights(_segmentIndex, _chartColumn) * (_c3Constant + _lowerBound * _chartParams.MeanFactorF1)
                End If
            Else
                _rangeLimit = _gridWeights(_segmentIndex, _chartColumn) * (_d2Constant + _lowerBound * _chartParams.MeanFactorD3)
            End If
            _pointCount = 0
            _rSquared = 0.0
            _leverageValue = 0.0
            _markerAlpha = 0.0
            _markerBeta = 0.0

            _meanSquare = System.Math.Sqrt(_chartParams.MaxCount)

            ' Band for subgroup means is centre ± _lowerBound*sigma/√MaxCount, e.g. centre 10,
            ' sigma 2, _lowerBound 3 and MaxCount 4 give 7 to 13.
            _upperBandWidth = _centerLines(_segmentIndex, 1) + _lowerBound * _gridWeights(_segmentIndex, _chartColumn) / _meanSquare
            _lambdaValue = _centerLines(_segmentIndex, 1) - _lowerBound * _gridWeights(_segmentIndex, _chartColumn) / _meanSquare
            _mixedCount = 0
            _varianceValue = 0.0
            _plotWidth = 0.0
            If _chartParams.MaxCount = 1 Then
                ' -1.7E+308 is the no-value sentinel; _kappaValue holds the previous in-band
                ' value, so differences between consecutive in-band points form moving ranges.
                _kappaValue = -1.7E+308
                For _segmentIndex2 = 1 To _chartParams.obscount
                    ' Every 1000 records the loop checks for cancellation and appends a progress
                    ' note carrying the record number.
                    If _segmentIndex2 Mod 1000 = 0 Then
                        ChartHelpers.PollForCancel()
                        StyleMapper.AppendLine(_panel.RichTextBox_Notes, StringTable.ReadString(570508) & _segmentIndex2)
                    End If
                    If _segmentIndex = _segments(_segmentIndex2).Segment Then
                        _bandOffset = _segments(_segmentIndex2).xbar
                        If _segments(_segmentIndex2).xbar >= _lambdaValue And _segments(_segmentIndex2).xbar <= _upperBandWidth Then
                            ' Sums grow only once a previous in-band value exists, so the
                            ' segment's first in-band point only seeds _kappaValue. E.g. 5,
                            ' out-of-band 20, 8, 6: 5 seeds, 8 adds 3, 6 adds 2, for an average
                            ' moving range of 2.5.
                            If Not _kappaValue = -1.7E+308 And Not _bandOffset = -1.7E+308 Then
                                _pointCount = _pointCount + 1
                                _rSquared = _rSquared + System.Math.Abs(_kappaValue - _bandOffset)
                                _mixedCount = _mixedCount + 1
                                _varianceValue = _varianceValue + _segments(_segmentIndex2).xbar * _segments(_segmentIndex2).Count
                                _plotWidth = _plotWidth + _segments(_segmentIndex2).Count
                                If _segments(_segmentIndex2).SD > 0.0# Then
                                    _leverageValue = _leverageValue + _segments(_segmentIndex2).SD
                                End If
                                _markerBeta = _markerBeta + _segments(_segmentIndex2).SSTotal
                                _markerAlpha = _markerAlpha + _segments(_segmentIndex2).SsTotalCount
                            End If
                        Else
                            ' Setting the sentinel leaves _kappaValue on the last in-band value,
                            ' so the moving range bridges over rejected points.
                            _bandOffset = -1.7E+308

                        End If
                        If _bandOffset <> -1.7E+308 Then
                            _kappaValue = _bandOffset
                        End If
                    End If
                Next
            Else
                For _segmentIndex2 = 1 To _chartParams.obscount
                    If _segmentIndex2 Mod 1000 = 0 Then
                        ChartHelpers.PollForCancel()
                        StyleMapper.AppendLine(_panel.RichTextBox_Notes, StringTable.ReadString(570508) & _segmentIndex2)
                    End If
                    If _segmentIndex = _segments(_segmentIndex2).Segment Then
                        If _chartParams.RangeChart = 0 Then
                            _plotRatio = _segments(_segmentIndex2).Range

                        Else
                            _plotRatio = _segments(_segmentIndex2).SD
                        End If
                        ' A subgroup counts only if its spread is not the sentinel, is within
                        ' _rangeLimit, and its mean lies inside the band.
                        If _plotRatio > -1.7E+308 AndAlso _plotRatio <= _rangeLimit Then
                            If _segments(_segmentIndex2).xbar >= _lambdaValue And _segments(_segmentIndex2).xbar <= _upperBandWidth Then
                                _pointCount = _pointCount + 1
                                _rSquared = _rSquared + _segments(_segmentIndex2).Range
                                ' Only positive SDs are summed, but _pointCount still counts the
                                ' subgroup, so the average SD is taken over all accepted
                                ' subgroups.
                                If _segments(_segmentIndex2).SD > 0.0# Then
                                    _leverageValue = _leverageValue + _segments(_segmentIndex2).SD
                                End If
                                _markerBeta = _markerBeta + _segments(_segmentIndex2).SSTotal
                                _markerAlpha = _markerAlpha + _segments(_segmentIndex2).SsTotalCount
                                _mixedCount = _mixedCount + 1
                                _varianceValue = _varianceValue + _segments(_segmentIndex2).xbar * _segments(_segmentIndex2).Count
                                _plotWidth = _plotWidth + _segments(_segmentIndex2).Count
                            End If
                        End If
                    End If
                Next
            End If
            ' Centre is the count-weighted mean of the accepted means; with no accepted counts the
            ' sum stays 0.
            If _plotWidth > 0.0# Then
                _varianceValue = _varianceValue / _plotWidth
            End If
            For _rawIndex = 1 To 3
                _centerLines(_segmentIndex, _rawIndex) = _varianceValue
            Next
            ChartHelpers.PollForCancel()
            ' With no accepted points, both averages fall to zero instead of dividing by zero.
            If _pointCount > 0 Then
                _leverageValue = _leverageValue / _pointCount
                _rSquared = _rSquared / _pointCount
            Else
                _leverageValue = 0.0#
                _rSquared = 0.0#
            End If
            ' Columns 1 to 3 of _designMatrix get the average range, and those of
            ' _projectionMatrix get the average SD.
            For _rawIndex = 1 To 3
                _designMatrix(_segmentIndex, _rawIndex) = _rSquared

                _projectionMatrix(_segmentIndex, _rawIndex) = _leverageValue
            Next

            ' Column 1 becomes the pooled sigma √(ΣSSTotal/ΣSsTotalCount), column 2 the average
            ' range over _d2Constant, and column 3 the average SD over _c3Constant.
            If _markerAlpha > 1.0# Then
                _baseline = _markerBeta / _markerAlpha
                _gridWeights(_segmentIndex, 1) = System.Math.Sqrt(_baseline)
            Else
                _baseline = 0.0#
                _gridWeights(_segmentIndex, 1) = 0.0#
            End If
            ChartHelpers.PollForCancel()
            _gridWeights(_segmentIndex, 3) = _leverageValue / _c3Constant
            _gridWeights(_segmentIndex, 2) = _rSquared / _d2Constant
        Next

        ChartHelpers.PollForCancel()
        For _rawIndex = 1 To 3
            _centerLines(_segmentIndex, _rawIndex) = _varianceValue
        Next
        ChartHelpers.PollForCancel()

        ' For single observations, column 1 is re-estimated from raw values of the first chart
        ' variable. It restarts from the original column-1 centre and sigma, with the band set to
        ' mean ± _lowerBound*sigma and no √n.
        If _chartParams.MaxCount = 1 Then

            _bandwidth = _plotGrid(_segmentIndex, 1)
            _meanEstimate = _leftMatrix(_segmentIndex, 1)
            For _pointCount2 = 1 To _fixedCount
                _upperBandWidth = _meanEstimate + _lowerBound * _bandwidth
                _lambdaValue = _meanEstimate - _lowerBound * _bandwidth
                _sumOfSquares(_segmentIndex) = 0.0#
                _sampleMeans(_segmentIndex) = 0.0#
                _sampleCounts(_segmentIndex) = 0.0#


                For _segmentIndex2 = 1 To _chartParams.obscount
                    If _segmentIndex2 Mod 1000 = 0 Then
                        ChartHelpers.PollForCancel()
                        StyleMapper.AppendLine(_panel.RichTextBox_Notes, StringTable.ReadString(570508) & _segmentIndex2)
                    End If
                    If _segments(_segmentIndex2).Segment = _segmentIndex Then

                        ' Loads the record's row into _metadataValues so the first variable's
                        ' value can be read by its VarNo.
                        ProcDataHelpers.LoadRowValuesOrBlank(_segments(_segmentIndex2).Row, _chartParams.NumVars, _cellValueTypes, _metadataValues, _firstColumn)
                        _lowValue = CDbl(_metadataValues(_cellValueTypes(1).VarNo))


                        If _lowValue >= _lambdaValue And _lowValue <= _upperBandWidth Then
                            _sampleCounts(_segmentIndex) += 1
                            _sampleMeans(_segmentIndex) += _lowValue
                            _sumOfSquares(_segmentIndex) += _lowValue * _lowValue
                        End If
                    End If
                Next

                ChartHelpers.PollForCancel()

                ' The n−1 sample SD needs at least two values, e.g. 4, 6, 8 give mean 6 and
                ' (116−108)/2=4, so SD 2. The SD is divided by GammaRatioScale of the count to set
                ' the next pass's sigma, while the raw SD goes to _projectionMatrix.
                If _sampleCounts(_segmentIndex) > 1.0# Then
                    _sampleMeans(_segmentIndex) = _sampleMeans(_segmentIndex) / _sampleCounts(_segmentIndex)
                    _hLimit = (_sumOfSquares(_segmentIndex) - _sampleMeans(_segmentIndex) * _sampleMeans(_segmentIndex) * _sampleCounts(_segmentIndex)) / (_sampleCounts(_segmentIndex) - 1.0#)
                    _hLimit = System.Math.Sqrt(_hLimit)
                    _sigmaCorrection = DistributionFunctions.GammaRatioScale(_sampleCounts(_segmentIndex))
                    _bandwidth = _hLimit / _sigmaCorrection

                    _meanEstimate = _sampleMeans(_segmentIndex)
                    _centerLines(_segmentIndex, 1) = _meanEstimate
                    _gridWeights(_segmentIndex, 1) = _bandwidth
                    _projectionMatrix(_segmentIndex, 1) = _hLimit
                Else
                    ' With fewer than two values, column 1 is zeroed while _meanEstimate and
                    ' _bandwidth keep their previous values for the next pass.
                    _centerLines(_segmentIndex, 1) = 0.0#
                    _gridWeights(_segmentIndex, 1) = 0.0#
                    _projectionMatrix(_segmentIndex, 1) = 0.0#
                End If
            Next

        End If

        ' Column 0 of each output table comes from the untouched source tables; columns 1 to 3
        ' take the recalculated working values.
        _scaleFactors(_segmentIndex, 0) = _plotGrid(_segmentIndex, 0)

        _interceptMatrix(_segmentIndex, 0) = _hatMatrix(_segmentIndex, 0)

        _centerLineTable(_segmentIndex, 0) = _leftMatrix(_segmentIndex, 0)

        _centerGrid(_segmentIndex, 0) = _correlationMatrix(_segmentIndex, 0)
        For _rawIndex = 1 To 3

            _scaleFactors(_segmentIndex, _rawIndex) = _gridWeights(_segmentIndex, _rawIndex)
            _interceptMatrix(_segmentIndex, _rawIndex) = _projectionMatrix(_segmentIndex, _rawIndex)
            _centerLineTable(_segmentIndex, _rawIndex) = _centerLines(_segmentIndex, _rawIndex)
            _centerGrid(_segmentIndex, _rawIndex) = _designMatrix(_segmentIndex, _rawIndex)
        Next
        ChartHelpers.PollForCancel()
    End Sub
#End Region
End Class
End Namespace
