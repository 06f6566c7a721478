' Computes per-segment process-capability figures for a control chart from state shared across the
' partial class. For each segment it first sets mean and sigma from tables filled earlier. It then
' scans every observation belonging to that segment to count spec-limit violations, collect
' non-missing values and tally them into seven sigma-based frequency bins. The counts become
' percentages and bin bounds, and the pass ends with z-scores, Cpk and Cp plus their confidence
' bounds, all written into _chartParams. Cancellation is polled every 1000 observations and
' between stages, and progress lines go to the notes box.
Namespace Reporting
Partial Friend NotInheritable Class ControlChartBuilder3


    Private Sub ComputeCapability()

        Call StyleMapper.AppendLine(_panel.RichTextBox_Notes, _messages(135))
        ' Segments run from 1 to _degreesOfFreedom; the mean comes from column 0 of
        ' _centerLineTable when FixedMeanInt is set and from column 1 otherwise.
        For _segmentIndex = 1 To _degreesOfFreedom
            If _chartParams.FixedMeanInt Then
                _chartParams.Mean(_segmentIndex) = _centerLineTable(_segmentIndex, 0)
            Else
                _chartParams.Mean(_segmentIndex) = _centerLineTable(_segmentIndex, 1)
            End If
            _chartParams.Sigma(_segmentIndex) = _scaleFactors(_segmentIndex, _chartColumn)
            _chartParams.PrcntUs(_segmentIndex) = 0

            _chartParams.PrcntLs(_segmentIndex) = 0
            ' The 3-sigma limits are written only for a positive sigma, so with zero sigma they
            ' keep whatever they already held; the 4-sigma limits below are always written and
            ' collapse onto the mean when sigma is zero.
            If _chartParams.Sigma(_segmentIndex) > 0 Then
                _chartParams.cl3Lower(_segmentIndex) = _chartParams.Mean(_segmentIndex) - 3.0 * _chartParams.Sigma(_segmentIndex)

                _chartParams.cl3upper(_segmentIndex) = _chartParams.Mean(_segmentIndex) + 3.0 * _chartParams.Sigma(_segmentIndex)
            End If
            _chartParams.cl4lower(_segmentIndex) = _chartParams.Mean(_segmentIndex) - 4.0 * _chartParams.Sigma(_segmentIndex)

            _chartParams.cl4upper(_segmentIndex) = _chartParams.Mean(_segmentIndex) + 4.0 * _chartParams.Sigma(_segmentIndex)

            _chartParams.capcount(_segmentIndex) = 0.0
            ' _missingCount counts the non-missing values kept for this segment, and it indexes
            ' _weightVector from 1.
            _missingCount = 0
            For _segmentIndex2 = 1 To _chartParams.obscount
                If _segmentIndex2 Mod 1000 = 0 Then
                    ChartHelpers.PollForCancel()
                    Call StyleMapper.AppendLine(_panel.RichTextBox_Notes, StringTable.ReadString(570508) & _segmentIndex2)

                End If
                ' Every pass over a segment scans all obscount observations and skips those tagged
                ' with another segment.
                If _segments(_segmentIndex2).Segment <> _segmentIndex Then GoTo NextNextx
                ' When runs are in use, a row carrying Xruns (or Rruns if Xruns is zero) is left
                ' out of the capability figures; with UseRuns at 0, every row whose Count is
                ' positive is used.
                If _chartParams.UseRuns = 0 Then
                    _sampleCountX = 0
                Else
                    _sampleCountX = _segments(_segmentIndex2).Xruns
                    If _sampleCountX = 0 Then _sampleCountX = _segments(_segmentIndex2).Rruns

                End If
                If (_segments(_segmentIndex2).Count > 0) And (_sampleCountX = 0) Then
                    If _chartParams.InputType = 0 Then

                        ' For subgroup input, _enabledFlags is reallocated for each row, and
                        ' MarkMissingCells fills both the flags and _metadataValues before the
                        ' variables are read.
                        ReDim _enabledFlags(_chartParams.SubgroupSize)
                        Call ProcDataHelpers.MarkMissingCells(_segments(_segmentIndex2).Row, _chartParams.SubgroupSize, _cellValues, _enabledFlags, _metadataValues, _firstColumn)
                    Else
                        Call ProcDataHelpers.LoadRowValuesOrBlank(_segments(_segmentIndex2).Row, _chartParams.NumVars, _cellValueTypes, _metadataValues, _firstColumn)
                    End If
                    For _rawIndex = 1 To _chartParams.NumVars
                        Dim condMt As Boolean

                        If _chartParams.InputType = 0 Then
                            _dampingFactor = _metadataValues(_rawIndex)
                            condMt = _enabledFlags(_rawIndex)

                        Else
                            _dampingFactor = _metadataValues(_cellValueTypes(_rawIndex).VarNo)
                            ' For the other input type, a value at or below -1.7E+308 marks the
                            ' cell as missing.
                            If _dampingFactor > -1.7E+308 Then condMt = False Else condMt = True
                        End If

                        If Not condMt Then

                            ' Upper violations are counted only when UpperSpecFlag is exactly -1,
                            ' while lower violations count for any nonzero LowerSpecFlag.
                            If (_chartParams.UpperSpecFlag = -1) Then
                                If (_dampingFactor > _chartParams.UpperSpec) Then _chartParams.PrcntUs(_segmentIndex) += 1
                            End If

                            If (_chartParams.LowerSpecFlag <> 0) Then
                                If (_dampingFactor < _chartParams.LowerSpec) Then _chartParams.PrcntLs(_segmentIndex) += 1
                            End If

                            _missingCount += 1

                            ' _weightVector grows in steps of 100 whenever the kept count passes
                            ' _lastRow, and ReDim Preserve keeps the values already stored.
                            If _missingCount > _lastRow Then
                                _lastRow += 100
                                ReDim Preserve _weightVector(_lastRow)
                            End If
                            _weightVector(_missingCount) = _dampingFactor

                            _chartParams.capcount(_segmentIndex) += 1

                            ' Zero sigma gives a z of 0, which puts every value into the centre
                            ' bin 5.
                            If _chartParams.Sigma(_segmentIndex) > 0 Then
                                _learningRate = (_dampingFactor - _chartParams.Mean(_segmentIndex)) / _chartParams.Sigma(_segmentIndex)
                            Else
                                _learningRate = 0.0
                            End If
                            ' The bin index is Int(z*100+550)\100, clamped to 2..8, so each inner
                            ' bin is one sigma wide and centred on a whole sigma. For example, z =
                            ' 0.3 gives 580\100 = 5, z = 1.2 gives 6, and z = -0.7 gives 480\100 =
                            ' 4. A z below -2.5 falls into bin 2, and a z of 2.5 or more falls
                            ' into bin 8.
                            _extraCount = Int(_learningRate * 100 + 550) \ 100
                            If _extraCount < 2 Then
                                _extraCount = 2
                            ElseIf _extraCount > 8 Then
                                _extraCount = 8
                            End If
                            _chartParams.Freq(_segmentIndex, _extraCount) += 1

                        End If
                    Next
                End If
NextNextx:  Next
            ' Sorting and histogram preparation need at least 3 kept values, and bin-width
            ' selection needs at least 8; both use only the first _missingCount entries.
            If _missingCount > 2 Then
                Call ArraySorter.SortLeadingDoubles(_missingCount, _weightVector)
                Call ShapiroWilk.PrepHistogramData(_missingCount, _weightVector, _
                _peakValue, _troughValue, _rowIndex)
            End If
            If _missingCount >= 8 Then
                Call ShapiroWilk.SelectBinWidths(_missingCount, _weightVector, 2, _leftMargin, _rightMargin, _rowIndex)
            End If
            ChartHelpers.PollForCancel()
            ' The violation counts become percentages of capcount, so 3 values above USL out of 60
            ' gives 5. Freq slots 2..8 map to bin columns 1..7. The outer columns take their open
            ' side at ±2.5 sigma, and the inner columns take bounds from _momentumVector scaled by
            ' sigma about the mean.
            If _chartParams.capcount(_segmentIndex) > 0.0 Then
                _chartParams.PrcntUs(_segmentIndex) = _chartParams.PrcntUs(_segmentIndex) / _chartParams.capcount(_segmentIndex) * 100

                _chartParams.PrcntLs(_segmentIndex) = _chartParams.PrcntLs(_segmentIndex) / _chartParams.capcount(_segmentIndex) * 100
                _upperLimit = 0.0 : _extraCount = 2
                Do
                    _columnIndex = _extraCount - 1
                    If _extraCount = 2 Then
                        _highValue = (-2.5 * _chartParams.Sigma(_segmentIndex)) + _chartParams.Mean(_segmentIndex)
                        _chartParams.bin(_segmentIndex, _columnIndex).Lower = _highValue

                    ElseIf _extraCount = 8 Then
                        _highValue = (2.5 * _chartParams.Sigma(_segmentIndex)) + _chartParams.Mean(_segmentIndex)

                        _chartParams.bin(_segmentIndex, _columnIndex).Upper = _highValue

                    Else

                        _decayRate = _momentumVector(_extraCount - 1)
                        _regularization = _momentumVector(_extraCount)
                        _highValue = _decayRate * _chartParams.Sigma(_segmentIndex) + _chartParams.Mean(_segmentIndex)

                        _midValue = _regularization * _chartParams.Sigma(_segmentIndex) + _chartParams.Mean(_segmentIndex)

                        _chartParams.bin(_segmentIndex, _columnIndex).Lower = _highValue
                        _chartParams.bin(_segmentIndex, _columnIndex).Upper = _midValue
                    End If
                    _upperLimit += _chartParams.Freq(_segmentIndex, _extraCount)

                    _chartParams.bincount(_segmentIndex, _columnIndex) = _chartParams.Freq(_segmentIndex, _extraCount)
                    _extraCount += 1
                Loop Until _extraCount > 8
                ' The outer columns' inner edges are copied from their neighbours so that adjacent
                ' bins share a boundary; _upperLimit ends as the sum of Freq over slots 2..8.
                _chartParams.bin(_segmentIndex, 1).Upper = _chartParams.bin(_segmentIndex, 2).Lower
                _chartParams.bin(_segmentIndex, 7).Lower = _chartParams.bin(_segmentIndex, 6).Upper

            End If
            ChartHelpers.PollForCancel()
            If _chartParams.Sigma(_segmentIndex) > 0.0 Then
                If _chartParams.LowerSpecFlag Then

                    ' cpk1 works out to (mean - LSL)/(3 sigma) and cpk2 to (USL - mean)/(3 sigma).
                    ' With mean 10, sigma 1, LSL 7 and USL 14, zlower is -3 and cpk1 is 1, while
                    ' zupper is 4 and cpk2 is 1.333. The spec flags are tested here as any nonzero
                    ' value.
                    _chartParams.zlower(_segmentIndex) = (_chartParams.LowerSpec - _chartParams.Mean(_segmentIndex)) / (_chartParams.Sigma(_segmentIndex))
                    _chartParams.cpk1(_segmentIndex) = -_chartParams.zlower(_segmentIndex) / 3
                End If
                If _chartParams.UpperSpecFlag Then

                    _chartParams.zupper(_segmentIndex) = (_chartParams.UpperSpec - _chartParams.Mean(_segmentIndex)) / (_chartParams.Sigma(_segmentIndex))
                    _chartParams.cpk2(_segmentIndex) = _chartParams.zupper(_segmentIndex) / 3
                End If
                If _chartParams.TargetFlag Then _chartParams.ztarget(_segmentIndex) = (_chartParams.Target - _chartParams.Mean(_segmentIndex)) / (_chartParams.Sigma(_segmentIndex))

                ' Cpk takes the smaller of cpk1 and cpk2 when both flags are -1, and otherwise the
                ' one side whose flag is -1; in the example Cpk is 1.
                If _chartParams.LowerSpecFlag = -1 Or _chartParams.UpperSpecFlag = -1 Then
                    If _chartParams.LowerSpecFlag = -1 Then
                        If _chartParams.UpperSpecFlag = -1 Then
                            If _chartParams.cpk1(_segmentIndex) < _chartParams.cpk2(_segmentIndex) Then
                                _chartParams.cpk(_segmentIndex) = _chartParams.cpk1(_segmentIndex)
                            Else : _chartParams.cpk(_segmentIndex) = _chartParams.cpk2(_segmentIndex)
                            End If

                        Else : _chartParams.cpk(_segmentIndex) = _chartParams.cpk1(_segmentIndex)

                        End If
                    Else : _chartParams.cpk(_segmentIndex) = _chartParams.cpk2(_segmentIndex)

                    End If

                    ' The interval is computed only for more than 3 values.
                    If _chartParams.capcount(_segmentIndex) > 3.0 Then
                        _dataScale = _chartParams.capcount(_segmentIndex) - 1.0
                        ' This is an approximate variance of Cpk, with n = capcount and n - 1 in
                        ' _dataScale. capcount > 3 keeps _dataScale - 2 positive before dividing.
                        _plotHeight = _chartParams.cpk(_segmentIndex) * _chartParams.cpk(_segmentIndex) / (2.0 * (_dataScale - 2.0)) * (1.0 + 6.0 / _dataScale)
                        _plotHeight = _plotHeight + _dataScale / (9.0 * (_dataScale - 2.0)) / _chartParams.capcount(_segmentIndex)
                        ' The half-width is the quantile at _yOffset/2 times the square root of
                        ' the absolute approximate variance. Since cpkLower = Cpk + h and cpkUpper
                        ' = Cpk - h, cpkLower lies below Cpk only when that quantile is negative.
                        _chartScale = DistributionFunctions.NormalQuantile(_yOffset / 2.0)
                        _plotHeight = _chartScale * Math.Sqrt(Math.Abs(_plotHeight))

                        _chartParams.cpkLower(_segmentIndex) = _chartParams.cpk(_segmentIndex) + _plotHeight

                        _chartParams.cpkUpper(_segmentIndex) = _chartParams.cpk(_segmentIndex) - _plotHeight
                    End If
                End If

                ' Both z values were set earlier in this pass because both flags are nonzero here.
                ' Cp = (zupper - zlower)/6, which equals (USL - LSL)/(6 sigma), or about 1.167 in
                ' the example. Its bounds scale Cp by the square root of TruncatedMean(p,
                ' n-1)/(n-1) at p = _yOffset/2 and 1 - _yOffset/2, and they require more than one
                ' value.
                If _chartParams.LowerSpecFlag = -1 And _chartParams.UpperSpecFlag = -1 Then

                    _chartParams.CP(_segmentIndex) = (_chartParams.zupper(_segmentIndex) - _chartParams.zlower(_segmentIndex)) / 6
                    If _chartParams.capcount(_segmentIndex) > 1.0 Then
                        _dataScale = _chartParams.capcount(_segmentIndex) - 1.0
                        _markerSize = DistributionFunctions.TruncatedMean(_yOffset / 2.0, _chartParams.capcount(_segmentIndex) - 1.0)
                        _lineWidth = DistributionFunctions.TruncatedMean(1.0 - _yOffset / 2.0, _chartParams.capcount(_segmentIndex) - 1.0)
                        _chartParams.cpLower(_segmentIndex) = _chartParams.CP(_segmentIndex) * Math.Sqrt(Math.Abs(_markerSize / _dataScale))
                        _chartParams.cpUpper(_segmentIndex) = _chartParams.CP(_segmentIndex) * Math.Sqrt(Math.Abs(_lineWidth / _dataScale))
                    End If
                End If
            End If
            ChartHelpers.PollForCancel()
        Next
    End Sub
End Class
End Namespace
