' Computes per-subgroup control limits for a range or sigma chart and for an X-bar chart, then
' appends a note and builds the chosen charts. Both limit loops walk subgroups 1 to
' LastSubgroupIndex. Each loop writes centers, sigmas and limits into the `_parameters` arrays and
' widens running extremes held in fields. Each loop also calls `ControlChartRules.Advance` once
' per subgroup. `ApplyNotesAndPlots` resets `_currentIndex` to 1 before each chart build.
Namespace Reporting
Partial Friend NotInheritable Class ChartBuilder2

    ''' <summary>
    ''' Each subgroup's half-width is a chart factor times its `ScaleFactors` entry, and its sigma
    ''' is `SpecialFunctions.Add` of the primary and secondary scaled terms. For example, with
    ''' center 10, `PrimaryRange` 2 and `PrimaryMult` 3, the limits are 16 and 4.
    ''' </summary>
    Private Sub ComputeControlLimits()
        For CurrentIndex = 1 To LastSubgroupIndex
            ' `RangeChart` = 0 takes the R branch, using `CenterFactors` and the
            ' `MinLowerLimit`/`MaxUpperLimit` extremes. Any other value uses `CenterFactorsAlt`
            ' and the `MinLowerLimitAlt`/`MaxUpperLimitLog` extremes.
            If _parameters.RangeChart = 0 Then 'R chart
                SampleSizeD = _parameters.MeanFactorD3
                MeanTerm = SubgroupMean
                CountMultiplier = DistributionFunctions.ApproximateCriticalValue(_parameters.mincount(CurrentIndex), CountMeans)
                StdDevTerm = DistributionFunctions.CriticalValueLookup(_parameters.mincount(CurrentIndex), DfTable)
                PrimaryStdErr = SpecialFunctions.Add(MeanTerm, StdDevTerm)
                CenterValue = CenterFactors(CurrentIndex, ColumnIndex)
                PrimaryRange = SampleSizeD * ScaleFactors(CurrentIndex, ColumnIndex)
                SecondaryRange = CountMultiplier * ScaleFactors(CurrentIndex, ColumnIndex)
                SecondarySigma = SpecialFunctions.Add(PrimaryRange, SecondaryRange)
                ' These take the running extremes as they stand before this subgroup's limits can
                ' widen them.
                MinLowerBound = MinLowerLimit
                MaxUpperBound = MaxUpperLimit
            Else
                PrevRangeLow = RangeLowBound
                F1Factor = _parameters.MeanFactorF1
                EstimatedSigma = DistributionFunctions.GammaRatioScale(_parameters.mincount(CurrentIndex))
                SecondaryMultiplierOne = DistributionFunctions.SqrtOneMinusSquare(_parameters.mincount(CurrentIndex), EstimatedSigma)
                UpperSigmaSum = SpecialFunctions.Add(PrevRangeLow, EstimatedSigma)
                SecondaryWidth = SpecialFunctions.Add(F1Factor, SecondaryMultiplierOne)
                CenterValue = CenterFactorsAlt(CurrentIndex, ColumnIndex)
                PrimaryRange = F1Factor * ScaleFactors(CurrentIndex, ColumnIndex)
                SecondaryRange = SecondaryMultiplierOne * ScaleFactors(CurrentIndex, ColumnIndex)
                SecondarySigma = SpecialFunctions.Add(PrimaryRange, SecondaryRange)
                MinLowerBound = MinLowerLimitAlt
                MaxUpperBound = MaxUpperLimitLog
            End If
            ' The center and combined sigma are stored for every subgroup, even when both
            ' multipliers are zero.
            _parameters.rcenter(CurrentIndex) = CenterValue
            _parameters.rsigma(CurrentIndex) = SecondarySigma

            ' When `PrimaryMult` is zero, this subgroup's `rbar` and `sbar` entries are left as
            ' they were.
            If _parameters.PrimaryMult <> 0 Then
                UpperLimit = (CenterValue + (_parameters.PrimaryMult * PrimaryRange))
                LowerLimit = (CenterValue - (_parameters.PrimaryMult * PrimaryRange))
                ' Only the pair of arrays for the active chart gets the limits; the other pair is
                ' set to zero for this subgroup.
                If _parameters.RangeChart = 0 Then
                    ' The extremes only ever widen: a limit replaces one only when it lies farther
                    ' out.
                    If MaxUpperLimit < UpperLimit Then MaxUpperLimit = UpperLimit
                    If MinLowerLimit > LowerLimit Then MinLowerLimit = LowerLimit
                    _parameters.rbarLow(CurrentIndex) = LowerLimit
                    _parameters.rbarUp(CurrentIndex) = UpperLimit
                    _parameters.sbarLow(CurrentIndex) = 0
                    _parameters.sbarUp(CurrentIndex) = 0
                Else
                    If MaxUpperLimitLog < UpperLimit Then MaxUpperLimitLog = UpperLimit
                    If MinLowerLimitAlt > LowerLimit Then MinLowerLimitAlt = LowerLimit
                    _parameters.rbarLow(CurrentIndex) = 0
                    _parameters.rbarUp(CurrentIndex) = 0
                    _parameters.sbarLow(CurrentIndex) = LowerLimit
                    _parameters.sbarUp(CurrentIndex) = UpperLimit
                End If
            End If

            ' Cancellation is polled after the primary limits and again after the rules step, so a
            ' long loop can be stopped between subgroups.
            ChartHelpers.PollForCancel()

            ' Secondary limits are not stored per subgroup; they only widen the running extremes.
            If _parameters.SecondaryFlag <> 0 Then
                UpperLimit = (CenterValue + (_parameters.SecondaryMult * SecondarySigma))
                LowerLimit = (CenterValue - (_parameters.SecondaryMult * SecondarySigma))
                If _parameters.RangeChart = 0 Then
                    If MaxUpperLimit < UpperLimit Then MaxUpperLimit = UpperLimit
                    If MinLowerLimit > LowerLimit Then MinLowerLimit = LowerLimit
                Else
                    If MaxUpperLimitLog < UpperLimit Then MaxUpperLimitLog = UpperLimit
                    If MinLowerLimitAlt > LowerLimit Then MinLowerLimitAlt = LowerLimit
                End If
            End If

            ControlChartRules.Advance(CurrentIndex, _parameters.obscount, _parameters.ChartType, _parameters.RangeChart, XbarTypeArray, _parameters.arbar(CurrentIndex), _parameters.brbar(CurrentIndex), _panel)
            ChartHelpers.PollForCancel()
        Next
    End Sub

    Private Sub CalculateXbarLimits()
        ' With `showspecs` = 1, the spec limits are passed to `AdjustLimit` with the current
        ' `_standardError` and `_altMean` before the loop changes them.
        If _parameters.showspecs = 1 Then
            If _parameters.UpperSpecFlag = -1 Then
                SpecialFunctions.AdjustLimit(_parameters.UpperSpec, _standardError, _altMean)
            End If
            If _parameters.LowerSpecFlag <> 0 Then
                SpecialFunctions.AdjustLimit(_parameters.LowerSpec, _standardError, _altMean)
            End If
        End If
        ' `XSigma` divides each scale by sqrt(`MaxCount`). For example, scale 4 and `MaxCount` 4
        ' give an `XSigma` of 2.
        _meanA = Math.Sqrt(_parameters.MaxCount)
        For CurrentIndex = 1 To LastSubgroupIndex
            ' A nonzero `FixedMeanInt` takes column 0 of `_meanTable` as the center; otherwise
            ' column 1 is used.
            If _parameters.FixedMeanInt <> 0 Then
                CenterValue = _meanTable(CurrentIndex, 0)
            Else
                CenterValue = _meanTable(CurrentIndex, 1)
            End If
            _parameters.XCenter(CurrentIndex) = CenterValue
            _parameters.XSigma(CurrentIndex) = ScaleFactors(CurrentIndex, ColumnIndex) / _meanA

            If _parameters.PrimaryMult <> 0 Then
                _parameters.xbarUp(CurrentIndex) = (CenterValue + (_parameters.PrimaryMult * _parameters.XSigma(CurrentIndex)))
                _parameters.xbarLow(CurrentIndex) = (CenterValue - (_parameters.PrimaryMult * _parameters.XSigma(CurrentIndex)))
                ' The extremes use sqrt(`mincount`) rather than sqrt(`MaxCount`), so smaller
                ' subgroups push them farther. With scale 4, multiplier 3 and `mincount` 1, the
                ' offset is 12. The stored limit with `MaxCount` 4 is only 6 from center.
                _grandTotal = (_parameters.PrimaryMult * ScaleFactors(CurrentIndex, ColumnIndex) / System.Math.Sqrt(_parameters.mincount(CurrentIndex)))
                ' `_altMean` keeps the highest upper value seen, and `_standardError` keeps the
                ' lowest lower value.
                If _altMean < (CenterValue + _grandTotal) Then _altMean = (CenterValue + _grandTotal)
                If _standardError > (CenterValue - _grandTotal) Then _standardError = (CenterValue - _grandTotal)
            End If

            If _parameters.SecondaryFlag <> 0 Then
                _bicValue = CenterValue + _parameters.SecondaryMult * _parameters.XSigma(CurrentIndex)
                _aicValue = CenterValue - _parameters.SecondaryMult * _parameters.XSigma(CurrentIndex)
                _grandTotal = (_parameters.SecondaryMult * ScaleFactors(CurrentIndex, ColumnIndex) / System.Math.Sqrt(_parameters.mincount(CurrentIndex)))
                If _altMean < (CenterValue + _grandTotal) Then _altMean = (CenterValue + _grandTotal)
                If _standardError > (CenterValue - _grandTotal) Then _standardError = (CenterValue - _grandTotal)
            End If

            ' The rules step gets this subgroup's `axbar` and `ScaledXBarHigh` entries, where the
            ' range loop passes `arbar` and `brbar`.
            ControlChartRules.Advance(CurrentIndex, _parameters.obscount, _parameters.ChartType, _parameters.RangeChart, XbarTypeArray, _parameters.axbar(CurrentIndex), _parameters.ScaledXBarHigh(CurrentIndex), _panel)
        Next
    End Sub

    Private Sub ApplyNotesAndPlots()
        With _panel
            StyleMapper.AppendLine(.RichTextBox_Notes, _messages(46))
        End With
        If _parameters.ShowXBARplot <> 0 Then
            ' Each chart build starts from the first subgroup, so `_currentIndex` is reset before
            ' each call.
            _currentIndex = 1
            BuildXbarChart()
        End If
        If _parameters.ShowRplot <> 0 Then
            _currentIndex = 1
            BuildRangeChart()
        End If
    End Sub

End Class
End Namespace
