' Derives per-column control limits for a control chart and then counts the points that break run
' rules. ComputeEnvelopes fills the range or S chart centers, sigmas and limits. ComputeXLimits
' does the same for the X chart. CountRunExceptions walks every observation against those results.
' All three share state held in class fields: _chartColumn is the shared loop variable, _endRow
' bounds the columns, and the running extremes (_maxUpper, _minLower, _gammaValue, _kappaValue,
' _thicknessH, _thicknessI) are widened as each column's limits are found. Each column is handed
' to ControlChartRules.Advance once its limits are set.
Namespace Reporting

    Partial Friend NotInheritable Class ProjectData2



        ''' <summary>
        ''' Runs one pass over columns 1 to _endRow and builds either range chart limits or S chart
        ''' limits, depending on _parameters.RangeChart.
        ''' </summary>
        Private Sub ComputeEnvelopes()

            For _chartColumn = 1 To _endRow
                ' A RangeChart of zero selects the range branch; any other value takes the S chart
                ' branch.
                If _parameters.RangeChart = 0 Then
                    _axialForce = _parameters.MeanFactorD3
                    _pressure = _spanBase
                    _f1Factor = DistributionFunctions.ApproximateCriticalValue(_parameters.mincount(_chartColumn), _divisorTable)
                    _density = DistributionFunctions.CriticalValueLookup(_parameters.mincount(_chartColumn), _countWeights)
                    _poissonRatio = SpecialFunctions.Add(_pressure, _density)
                    _centerValue = _centerValues(_chartColumn, _chartKind)
                    ' _axisAngle is the band scaled by MeanFactorD3 and sets the primary limits;
                    ' _axisLength adds the f1 term and becomes the stored sigma that the secondary
                    ' limits use.
                    _axisAngle = _axialForce * _bandMatrix(_chartColumn, _chartKind)
                    _spanSecondary = _f1Factor * _bandMatrix(_chartColumn, _chartKind)
                    _axisLength = SpecialFunctions.Add(_axisAngle, _spanSecondary)
                    ' These record the range extremes as they stood before this column's limits
                    ' widen them further down.
                    _upperEnvelope = _minLower
                    _lowerEnvelope = _maxUpper
                Else 'S CHART
                    _loadFactorB = _baseThickness
                    _f1Mean = _parameters.MeanFactorF1
                    _lowerStepSum = DistributionFunctions.GammaRatioScale(_parameters.mincount(_chartColumn))
                    _scaleFactor = DistributionFunctions.SqrtOneMinusSquare(_parameters.mincount(_chartColumn), _lowerStepSum)
                    _bottomThickness = SpecialFunctions.Add(_loadFactorB, _lowerStepSum)
                    _f1Constant = SpecialFunctions.Add(_f1Mean, _scaleFactor)
                    _centerValue = _influenceMatrix(_chartColumn, _chartKind)
                    _axisAngle = _f1Mean * _bandMatrix(_chartColumn, _chartKind)
                    _spanSecondary = _scaleFactor * _bandMatrix(_chartColumn, _chartKind)
                    _axisLength = SpecialFunctions.Add(_axisAngle, _spanSecondary)
                    ' The S chart keeps its own pair of extremes, _kappaValue for the low side and
                    ' _gammaValue for the high side, separate from the range pair.
                    _upperEnvelope = _kappaValue
                    _lowerEnvelope = _gammaValue
                End If
                _parameters.rcenter(_chartColumn) = _centerValue
                _parameters.rsigma(_chartColumn) = _axisLength

                If _parameters.PrimaryMult <> 0 Then
                    ' Limits sit symmetrically around the center; for example, center 5,
                    ' PrimaryMult 3 and _axisAngle 0.5 give an upper limit of 6.5 and a lower
                    ' limit of 3.5.
                    _medianValue = _centerValue + _parameters.PrimaryMult * _axisAngle
                    _lowerBound = _centerValue - _parameters.PrimaryMult * _axisAngle

                    ' The inactive chart's limit pair is set to zero, so only the chart in use
                    ' carries limits for this column.
                    If _parameters.RangeChart = 0 Then
                        If _maxUpper < _medianValue Then _maxUpper = _medianValue
                        If _minLower > _lowerBound Then _minLower = _lowerBound
                        _parameters.rbarLow(_chartColumn) = _lowerBound
                        _parameters.rbarUp(_chartColumn) = _medianValue
                        _parameters.sbarLow(_chartColumn) = 0
                        _parameters.sbarUp(_chartColumn) = 0
                    Else 'XSchart 
                        If _gammaValue < _medianValue Then _gammaValue = _medianValue
                        If _kappaValue > _lowerBound Then _kappaValue = _lowerBound
                        _parameters.rbarLow(_chartColumn) = 0
                        _parameters.rbarUp(_chartColumn) = 0
                        _parameters.sbarLow(_chartColumn) = _lowerBound
                        _parameters.sbarUp(_chartColumn) = _medianValue
                    End If
                End If

                Call ChartHelpers.PollForCancel()

                ' Secondary limits use the wider _axisLength and only stretch the running
                ' extremes; they are not written to any limit array.
                If _parameters.SecondaryFlag <> 0 Then
                    _medianValue = _centerValue + _parameters.SecondaryMult * _axisLength
                    _lowerBound = _centerValue - _parameters.SecondaryMult * _axisLength

                    If _parameters.RangeChart = 0 Then
                        If _maxUpper < _medianValue Then _maxUpper = _medianValue
                        If _minLower > _lowerBound Then _minLower = _lowerBound
                    Else
                        If _gammaValue < _medianValue Then _gammaValue = _medianValue
                        If _kappaValue > _lowerBound Then _kappaValue = _lowerBound
                    End If
                End If

                ' Advance runs after this column's center, sigma and limits are stored, and it
                ' receives this column's arbar and brbar entries.
                ControlChartRules.Advance(_chartColumn, _parameters.obscount, _parameters.ChartType, _parameters.RangeChart, _subgroupResults, _parameters.arbar(_chartColumn), _parameters.brbar(_chartColumn), _panelForm)
                ChartHelpers.PollForCancel()
            Next

        End Sub


        ' SPECIFICATION LIMITS
        Private Sub ComputeXLimits()

            ' Spec limits are adjusted only when showspecs is exactly 1, and before the loop below
            ' widens _thicknessH and _thicknessI, so AdjustLimit sees the extremes as they stand
            ' at entry.
            If _parameters.showspecs = 1 Then
                If _parameters.UpperSpecFlag = -1 Then
                    SpecialFunctions.AdjustLimit(_parameters.UpperSpec, _thicknessI, _thicknessH)
                End If

                If _parameters.LowerSpecFlag <> 0 Then
                    SpecialFunctions.AdjustLimit(_parameters.LowerSpec, _thicknessI, _thicknessH)
                End If
            End If


            ' The square root of MaxCount is one divisor shared by every column's stored XSigma.
            _relaxationFactor = Math.Sqrt(_parameters.MaxCount)

            For _chartColumn = 1 To _endRow
                ' A nonzero FixedMeanInt takes the center from column 0 of _centerTable; otherwise
                ' it comes from column 1.
                If _parameters.FixedMeanInt <> 0 Then
                    _centerValue = _centerTable(_chartColumn, 0)
                Else
                    _centerValue = _centerTable(_chartColumn, 1)
                End If

                _parameters.XCenter(_chartColumn) = _centerValue
                _parameters.XSigma(_chartColumn) = _bandMatrix(_chartColumn, _chartKind) / _relaxationFactor

                If _parameters.PrimaryMult <> 0.0# Then
                    _parameters.xbarUp(_chartColumn) = _centerValue + _parameters.PrimaryMult * _parameters.XSigma(_chartColumn)
                    _parameters.xbarLow(_chartColumn) = _centerValue - _parameters.PrimaryMult * _parameters.XSigma(_chartColumn)
                    ' The extremes use the column's own mincount rather than MaxCount. For
                    ' example, band 2, MaxCount 4, mincount 1 and PrimaryMult 3 give XSigma 1 and
                    ' limits at center ±3, while the extremes grow to center ±6.
                    _gainValue = _parameters.PrimaryMult * _bandMatrix(_chartColumn, _chartKind) / Math.Sqrt(_parameters.mincount(_chartColumn))
                    If _thicknessH < _centerValue + _gainValue Then _thicknessH = _centerValue + _gainValue
                    If _thicknessI > _centerValue - _gainValue Then _thicknessI = _centerValue - _gainValue
                End If

                If _parameters.SecondaryFlag <> 0 Then
                    ' The secondary X limits stay in _nuValue and _muValue and are not stored per
                    ' column.
                    _nuValue = _centerValue + _parameters.SecondaryMult * _parameters.XSigma(_chartColumn)
                    _muValue = _centerValue - _parameters.SecondaryMult * _parameters.XSigma(_chartColumn)
                    _gainValue = _parameters.SecondaryMult * _bandMatrix(_chartColumn, _chartKind) / Math.Sqrt(_parameters.mincount(_chartColumn))
                    If _thicknessH < _centerValue + _gainValue Then _thicknessH = _centerValue + _gainValue
                    If _thicknessI > _centerValue - _gainValue Then _thicknessI = _centerValue - _gainValue
                End If

                ControlChartRules.Advance(_chartColumn, _parameters.obscount, _parameters.ChartType, _parameters.RangeChart, _subgroupResults, _parameters.axbar(_chartColumn), _parameters.ScaledXBarHigh(_chartColumn), _panelForm)
            Next
        End Sub


        Private Sub CountRunExceptions()
            ' Writes caption 136 to the notes box and resets the total, so each call recounts
            ' exceptions from zero.
            StyleMapper.AppendLine(_panelForm.RichTextBox_Notes, _captions(136))
            _parameters.NumExceptions = 0

            ' With runs turned off, only the first rule flag is checked; with runs on, flags 1 to
            ' 7 are checked.
            If _parameters.UseRuns = 0 Then
                _patternCount = 1
            Else
                _patternCount = 7
            End If

            For _chartColumn = 1 To _endRow
                ' The EWMA and moving-average state is cleared for each column so that one
                ' column's history does not carry into the next.
                _parameters.EwmaFirstFlag = 0
                _parameters.Newma = 0
                _parameters.NewmaR = 0
                _parameters.MovingAverageCount = 0

                For _pointIndex = 1 To _parameters.obscount
                    ' Every 1000 points, it checks for cancellation and writes a progress line to
                    ' the notes.
                    If _pointIndex Mod 1000 = 0 Then
                        ChartHelpers.PollForCancel()
                        StyleMapper.AppendLine(_panelForm.RichTextBox_Notes, StringTable.ReadString(570508) & _pointIndex)
                    End If


                    ' A point belongs to a column when the absolute value of its Segment matches,
                    ' so a negative segment is still evaluated under its column.
                    If _chartColumn = Math.Abs(_subgroupResults(_pointIndex).Segment) Then
                        EvaluateRules(_chartColumn, _pointIndex, _chartKind, _parameters, _centerTable, _bandMatrix, _centerValues, _influenceMatrix, _subgroupResults, _indexB, _panelForm)

                        ' Only the lowest-numbered rule that fired is recorded. If flags 2 and 5
                        ' are both set, the run value is 2.
                        For _heCount = 1 To _patternCount
                            If _indexB(_heCount) <> 0 Then
                                If _parameters.ChartType = 1 Then
                                    _subgroupResults(_pointIndex).Xruns = _heCount
                                Else
                                    _subgroupResults(_pointIndex).Rruns = _heCount
                                End If

                                Exit For
                            End If
                        Next


                        ' A point counts once if either its X run or its range run is nonzero,
                        ' even when both are set.
                        If _subgroupResults(_pointIndex).Xruns <> 0 Or _subgroupResults(_pointIndex).Rruns <> 0 Then _parameters.NumExceptions += 1
                    End If
                Next

                Call ChartHelpers.PollForCancel()
            Next

        End Sub


    End Class

End Namespace
