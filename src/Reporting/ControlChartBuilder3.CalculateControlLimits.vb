' Computes per-subgroup control limits for a mean chart and a dispersion chart (range or standard
' deviation), then scans the subgroups segment by segment to record run-rule hits and count
' exceptions. Both methods work on shared class fields: `_segments` holds each subgroup's count,
' segment number, limit pairs and run results, and `_chartParams` carries flags, multipliers,
' means and counters. `CountRunExceptions` hands the same tables and segments to `EvaluateRules`
' and reads the outcome back from `_bandIndexes`.
Namespace Reporting

    Partial Friend NotInheritable Class ControlChartBuilder3

        'Calculates the control limits of each subgroup
        Private Sub CalculateControlLimits()
            ' When the two flags sum to zero, nothing is computed and the extreme-value fields
            ' below keep their earlier values.
            If _chartParams.PrimaryFlag + _chartParams.SecondaryFlag = 0 Then
                Exit Sub
            End If

            ' The X pair and the R pair are each seeded at opposite ends near the Double range, so
            ' any finite limit passed to `AdjustLimit` lies between them.
            _lowerConfidence = -1.7E+308
            _minXLimit = -_lowerConfidence
            _maxRLimit = -1.7E+308
            _confidenceLevel = -_maxRLimit

            For _segmentIndex2 = 1 To _chartParams.obscount
                ' Every 1000th subgroup checks for cancellation and appends the current index to
                ' the notes as progress.
                If _segmentIndex2 Mod 1000 = 0 Then
                    ChartHelpers.PollForCancel()
                    StyleMapper.AppendLine(_panel.RichTextBox_Notes, StringTable.ReadString(570508) & CStr(_segmentIndex2))
                End If
                ' Segment numbers may be negative, so the absolute value selects the row;
                ' subgroups with segment 0 or no observations keep whatever limits they already
                ' had.
                _segmentIndex = Math.Abs(_segments(_segmentIndex2).Segment)
                If _segments(_segmentIndex2).Count > 0 And _segmentIndex > 0 Then
                    ' Scale over the square root of the subgroup size, e.g. scale 2 and count 4
                    ' give 1, so `PrimaryMult` 3 yields mean ± 3.
                    _plotScale = _scaleFactors(_segmentIndex, _chartColumn) / Math.Sqrt(_segments(_segmentIndex2).Count)
                    ' `FixedMeanInt` 0 takes the center from column 1 of `_centerLineTable`; any
                    ' other value takes column 0.
                    If _chartParams.FixedMeanInt = 0 Then
                        _chartParams.Mean(_segmentIndex) = _centerLineTable(_segmentIndex, 1)
                    Else
                        _chartParams.Mean(_segmentIndex) = _centerLineTable(_segmentIndex, 0)
                    End If

                    If _chartParams.PrimaryFlag = 1 Then
                        ' X-bar chart
                        _limitWidth = _chartParams.PrimaryMult * _plotScale
                        _segments(_segmentIndex2).XPriLimits.Upper = _chartParams.Mean(_segmentIndex) + _limitWidth
                        _segments(_segmentIndex2).XPriLimits.Lower = _chartParams.Mean(_segmentIndex) - _limitWidth
                        SpecialFunctions.AdjustLimit(_segments(_segmentIndex2).XPriLimits.Upper, _minXLimit, _lowerConfidence)
                        SpecialFunctions.AdjustLimit(_segments(_segmentIndex2).XPriLimits.Lower, _minXLimit, _lowerConfidence)
                    End If

                    If _chartParams.SecondaryFlag = 1 Then
                        _limitWidth = _chartParams.SecondaryMult * _plotScale
                        _segments(_segmentIndex2).XSecLimits.Upper = _chartParams.Mean(_segmentIndex) + _limitWidth
                        _segments(_segmentIndex2).XSecLimits.Lower = _chartParams.Mean(_segmentIndex) - _limitWidth
                        SpecialFunctions.AdjustLimit(_segments(_segmentIndex2).XSecLimits.Upper, _minXLimit, _lowerConfidence)
                        SpecialFunctions.AdjustLimit(_segments(_segmentIndex2).XSecLimits.Lower, _minXLimit, _lowerConfidence)
                    End If

                    ' Mean is overwritten here with the dispersion center line, so the mean-chart
                    ' limits above must already be set.
                    If _chartParams.RangeChart = 0 Then
                        ' Mean R chart
                        _chartParams.Mean(_segmentIndex) = _centerGrid(_segmentIndex, _chartColumn)
                        ' A subgroup of size `MaxCount` reuses the stored factor; other sizes get
                        ' a factor computed from their own count, so unequal subgroups get their
                        ' own limits.
                        If _segments(_segmentIndex2).Count = _chartParams.MaxCount Then
                            _d3Factor = _chartParams.MeanFactorD3
                        Else
                            _d3Factor = DistributionFunctions.ApproximateCriticalValue(_segments(_segmentIndex2).Count, _sampleSizeFactors)
                        End If
                        _plotScale = _d3Factor * _scaleFactors(_segmentIndex, _chartColumn)
                    Else
                        ' Mean S control chart
                        If _segments(_segmentIndex2).Count = _chartParams.MaxCount Then
                            _f1Factor = _chartParams.MeanFactorF1
                        Else
                            ' The S-chart factor is built in two steps: a scale from the count,
                            ' then passed with the count to `SqrtOneMinusSquare`.
                            _axisMinimum = DistributionFunctions.GammaRatioScale(_segments(_segmentIndex2).Count)
                            _f1Factor = DistributionFunctions.SqrtOneMinusSquare(_segments(_segmentIndex2).Count, _axisMinimum)
                        End If
                        _chartParams.Mean(_segmentIndex) = _interceptMatrix(_segmentIndex, _chartColumn)
                        _plotScale = _f1Factor * _scaleFactors(_segmentIndex, _chartColumn)
                    End If

                    If _chartParams.PrimaryFlag = 1 Then
                        _limitWidth = _chartParams.PrimaryMult * _plotScale
                        _segments(_segmentIndex2).Rprilimits.Upper = _chartParams.Mean(_segmentIndex) + _limitWidth
                        ' The lower dispersion limit is clamped at zero, e.g. mean 1.2 and width
                        ' 1.5 give lower 0 and upper 2.7.
                        If _chartParams.Mean(_segmentIndex) - _limitWidth < 0.0 Then
                            _segments(_segmentIndex2).Rprilimits.Lower = 0.0
                        Else
                            _segments(_segmentIndex2).Rprilimits.Lower = _chartParams.Mean(_segmentIndex) - _limitWidth
                        End If
                        ' Dispersion limits are tracked in their own pair, separate from the X
                        ' pair.
                        SpecialFunctions.AdjustLimit(_segments(_segmentIndex2).Rprilimits.Upper, _confidenceLevel, _maxRLimit)
                        SpecialFunctions.AdjustLimit(_segments(_segmentIndex2).Rprilimits.Lower, _confidenceLevel, _maxRLimit)
                    End If

                    If _chartParams.SecondaryFlag = 1 Then
                        _limitWidth = _chartParams.SecondaryMult * _plotScale
                        _segments(_segmentIndex2).RSecLimits.Upper = _chartParams.Mean(_segmentIndex) + _limitWidth
                        If _chartParams.Mean(_segmentIndex) - _limitWidth < 0.0 Then
                            _segments(_segmentIndex2).RSecLimits.Lower = 0.0
                        Else
                            _segments(_segmentIndex2).RSecLimits.Lower = _chartParams.Mean(_segmentIndex) - _limitWidth
                        End If
                        SpecialFunctions.AdjustLimit(_segments(_segmentIndex2).RSecLimits.Upper, _confidenceLevel, _maxRLimit)
                        SpecialFunctions.AdjustLimit(_segments(_segmentIndex2).RSecLimits.Lower, _confidenceLevel, _maxRLimit)
                    End If
                End If
            Next
            ' One last cancellation check after the loop, since the in-loop check runs only on
            ' multiples of 1000.
            ChartHelpers.PollForCancel()
        End Sub

        'Counts the subgroups that break a run rule
        Private Sub CountRunExceptions()
            StyleMapper.AppendLine(_panel.RichTextBox_Notes, _messages(136))
            ' The exception total is reset, so each call recounts from scratch.
            _chartParams.NumExceptions = 0
            ' With `UseRuns` 0 only rule 1 is examined; otherwise rules 1 through 7.
            If _chartParams.UseRuns = 0 Then
                _rulerIndex = 1
            Else
                _rulerIndex = 7
            End If

            ' Each segment scans every subgroup and picks its own members, so the work grows with
            ' segments times observations.
            For _segmentIndex = 1 To _degreesOfFreedom
                ' EWMA and moving-average state is cleared per segment, so running values never
                ' carry from one segment into the next.
                _chartParams.EwmaFirstFlag = 0
                _chartParams.Newma = 0
                _chartParams.NewmaR = 0
                _chartParams.MovingAverageCount = 0
                For _segmentIndex2 = 1 To _chartParams.obscount
                    If _segmentIndex2 Mod 1000 = 0 Then
                        ChartHelpers.PollForCancel()
                        StyleMapper.AppendLine(_panel.RichTextBox_Notes, StringTable.ReadString(570508) & CStr(_segmentIndex2))
                    End If
                    If _segmentIndex = Math.Abs(_segments(_segmentIndex2).Segment) Then
                        EvaluateRules(_segmentIndex, _segmentIndex2, _chartColumn, _chartParams, _centerLineTable, _scaleFactors, _centerGrid, _interceptMatrix, _segments, _bandIndexes, _panel)
                        ' The first nonzero band index wins, so the lowest-numbered triggered rule
                        ' is stored, e.g. hits on 3 and 5 store 3; `ChartType` 1 writes it to
                        ' `Xruns`, anything else to `Rruns`.
                        For _rawIndex = 1 To _rulerIndex
                            If _bandIndexes(_rawIndex) <> 0 Then
                                If _chartParams.ChartType = 1 Then
                                    _segments(_segmentIndex2).Xruns = _rawIndex
                                    Exit For
                                End If
                                _segments(_segmentIndex2).Rruns = _rawIndex
                                Exit For
                            End If
                        Next
                        ' A subgroup adds one exception even when both fields are set; neither
                        ' field is cleared here beforehand.
                        If _segments(_segmentIndex2).Xruns <> 0 Or _segments(_segmentIndex2).Rruns <> 0 Then
                            _chartParams.NumExceptions += 1
                        End If
                    End If
                Next
                ' Cancellation is also checked after each segment's full scan.
                ChartHelpers.PollForCancel()
            Next
        End Sub

    End Class

End Namespace
