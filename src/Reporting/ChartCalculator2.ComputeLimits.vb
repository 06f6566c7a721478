' Computes and stores per-subgroup control chart data for the reporting panel. The X-bar values
' are written back to process-data storage. Limits for the location chart and for a range or s
' chart are computed for each subgroup from per-segment matrices. Run-rule exceptions are then
' counted segment by segment. The methods share state through class fields, including their loop
' counters, the chart point array and _chartParams, whose Mean entries ComputeLimits overwrites.
Namespace Reporting
Partial Friend NotInheritable Class ChartCalculator2

    ''' <summary>
    ''' Writes each point's xbar back to storage at its Row. The loop counter is the field
    ''' _firstVisibleIndex, so after a full run it holds obscount + 1.
    ''' </summary>
    Private Sub PlotPoints()

        LoadPanelData()

        ' _dataFilePath doubles as an error flag here. Any non-empty value stops the write-back,
        ' including a storage FormError that LoadPanelData copied into it.
        If _dataFilePath <> "" Then
            Exit Sub
        End If

        If Not GlobalSettings.CurrentProcDataStorage.Active Then
            Exit Sub
        End If

        StyleMapper.AppendLine(_panel.RichTextBox_Notes, _messages(49))
        For _firstVisibleIndex = 1 To _chartParams.obscount

            ' Every 1000th observation (1000, 2000, 3000 and so on) polls for cancellation and
            ' reports the current index in the notes.
            If _firstVisibleIndex Mod 1000 = 0 Then
                ChartHelpers.PollForCancel()
                StyleMapper.AppendLine(_panel.RichTextBox_Notes, StringTable.ReadString(1019038) & CStr(_firstVisibleIndex))
            End If

            ProcDataHelpers.StoreDouble(_chartPoints(_firstVisibleIndex).xbar, _chartPoints(_firstVisibleIndex).Row, 1, 0)

        Next

    End Sub

    Private Sub LoadPanelData()

        GlobalSettings.CurrentProcDataStorage.InitializeStorage(New Integer() {252}, Nothing, 1, "", "", 254, 255, 256, 257, 258, 259, 260, 261, Nothing, Nothing, Nothing, _panelObjects, "")

        ' A non-empty FormError is copied into _dataFilePath, which makes PlotPoints return
        ' without writing anything.
        If GlobalSettings.CurrentProcDataStorage.FormError <> "" Then
            _dataFilePath = GlobalSettings.CurrentProcDataStorage.FormError
        End If

    End Sub

    Private Sub SetPrintTitles()

        _headerInfo.Ptt.Title = _messages(1)
        _headerInfo.Ptt.Line1a = _messages(19)
        _headerInfo.Ptt.Line1b = _modelFormula

        ' The string comparison is true for any non-empty subtitle. When the subtitle is empty,
        ' Line2a and Line2b keep whatever values they already held.
        If _chartParams.ReportSubTitle > "" Then
            _headerInfo.Ptt.Line2a = _messages(122)
            _headerInfo.Ptt.Line2b = _chartParams.ReportSubTitle
        End If

        ' The third header line pair is always cleared, whatever it held before.
        _headerInfo.Ptt.Line3a = ""
        _headerInfo.Ptt.Line3b = ""

    End Sub

    ''' <summary>
    ''' Computes primary and secondary limits for both the location chart and the range or s chart
    ''' of every subgroup. It does nothing when neither limit set is enabled.
    ''' </summary>
    Private Sub ComputeLimits()

        If _chartParams.PrimaryFlag + _chartParams.SecondaryFlag = 0 Then
            Exit Sub
        End If

        ' Two extreme pairs are seeded here. The X limits share _primaryLimitMin (+1.7E308) and
        ' _cookDistance (-1.7E308), while the range limits share _powerValue and _betaLevel. Every
        ' X or range AdjustLimit call in the loop receives its matching pair.
        _cookDistance = -1.7E+308
        _primaryLimitMin = -_cookDistance
        _betaLevel = -1.7E+308
        _powerValue = -_betaLevel

        For _subgroupIndex = 1 To _chartParams.obscount

            If _subgroupIndex Mod 1000 = 0 Then
                ChartHelpers.PollForCancel()
                StyleMapper.AppendLine(_panel.RichTextBox_Notes, StringTable.ReadString(570508) & CStr(_subgroupIndex))
            End If

            ' The segment sign is ignored, and its absolute value selects the row of the
            ' per-segment matrices. A segment of 0 or an empty subgroup leaves that point's limits
            ' untouched.
            _chartIndex = Math.Abs(_chartPoints(_subgroupIndex).Segment)

            If _chartPoints(_subgroupIndex).Count > 0 And _chartIndex > 0 Then

                ' This is the standard error of the mean for this subgroup size. For example, a
                ' center-line value of 2 with Count 4 gives 2 / 2 = 1.
                _gridTolerance = _centerLineValues(_chartIndex, _columnIndex) / Math.Sqrt(_chartPoints(_subgroupIndex).Count)

                ' When FixedMeanInt is zero, column 1 of _designMatrix is taken as the center;
                ' otherwise column 0 is used.
                If _chartParams.FixedMeanInt = 0 Then
                    _chartParams.Mean(_chartIndex) = _designMatrix(_chartIndex, 1)
                Else
                    _chartParams.Mean(_chartIndex) = _designMatrix(_chartIndex, 0)
                End If

                If _chartParams.PrimaryFlag = 1 Then

                    ' Limits are mean ± multiplier × standard error. With mean 10, PrimaryMult 3
                    ' and tolerance 1, this gives 13 and 7.
                    _kernelOffset = _chartParams.PrimaryMult * _gridTolerance

                    _chartPoints(_subgroupIndex).XPriLimits.Upper = _chartParams.Mean(_chartIndex) + _kernelOffset
                    _chartPoints(_subgroupIndex).XPriLimits.Lower = _chartParams.Mean(_chartIndex) - _kernelOffset

                    SpecialFunctions.AdjustLimit(_chartPoints(_subgroupIndex).XPriLimits.Upper, _primaryLimitMin, _cookDistance)
                    SpecialFunctions.AdjustLimit(_chartPoints(_subgroupIndex).XPriLimits.Lower, _primaryLimitMin, _cookDistance)
                End If

                If _chartParams.SecondaryFlag = 1 Then

                    _kernelOffset = _chartParams.SecondaryMult * _gridTolerance

                    _chartPoints(_subgroupIndex).XSecLimits.Upper = _chartParams.Mean(_chartIndex) + _kernelOffset
                    _chartPoints(_subgroupIndex).XSecLimits.Lower = _chartParams.Mean(_chartIndex) - _kernelOffset

                    SpecialFunctions.AdjustLimit(_chartPoints(_subgroupIndex).XSecLimits.Upper, _primaryLimitMin, _cookDistance)
                    SpecialFunctions.AdjustLimit(_chartPoints(_subgroupIndex).XSecLimits.Lower, _primaryLimitMin, _cookDistance)

                End If 'IF PanelParms.SecondaryFlag = 1 THEN

                ' From here on, Mean and _gridTolerance are reused for the range or s chart, so
                ' the X limits above must be computed first. After this point Mean holds the
                ' dispersion center, not the location mean.
                If _chartParams.RangeChart = 0 Then

                    _chartParams.Mean(_chartIndex) = _covarianceMatrix(_chartIndex, _columnIndex)

                    ' A subgroup of the full MaxCount size uses the precomputed factor; smaller
                    ' subgroups compute the factor from their own count.
                    If _chartPoints(_subgroupIndex).Count = _chartParams.MaxCount Then
                        _d3Factor2 = _chartParams.MeanFactorD3
                    Else
                        _d3Factor2 = DistributionFunctions.ApproximateCriticalValue(_chartPoints(_subgroupIndex).Count, _meanTable)
                    End If

                    _gridTolerance = _d3Factor2 * _centerLineValues(_chartIndex, _columnIndex)
                Else
                    'Get factor for s chart limits

                    If _chartPoints(_subgroupIndex).Count = _chartParams.MaxCount Then
                        _estimatedFactor = _chartParams.MeanFactorF1
                    Else
                        _adjustedSigma = DistributionFunctions.GammaRatioScale(_chartPoints(_subgroupIndex).Count)
                        _estimatedFactor = DistributionFunctions.SqrtOneMinusSquare(_chartPoints(_subgroupIndex).Count, _adjustedSigma)

                    End If

                    _chartParams.Mean(_chartIndex) = _centerMatrix(_chartIndex, _columnIndex)
                    _gridTolerance = _estimatedFactor * _centerLineValues(_chartIndex, _columnIndex)
                End If

                If _chartParams.PrimaryFlag = 1 Then

                    _kernelOffset = _chartParams.PrimaryMult * _gridTolerance

                    _chartPoints(_subgroupIndex).Rprilimits.Upper = _chartParams.Mean(_chartIndex) + _kernelOffset
                    ' Lower limits of the dispersion chart are clamped at zero. For example, mean
                    ' 2, tolerance 1 and multiplier 3 give an upper limit of 5 and a lower limit
                    ' of -1, which is stored as 0.
                    If _chartParams.Mean(_chartIndex) - _kernelOffset < 0 Then
                        _chartPoints(_subgroupIndex).Rprilimits.Lower = 0
                    Else
                        _chartPoints(_subgroupIndex).Rprilimits.Lower = _chartParams.Mean(_chartIndex) - _kernelOffset
                    End If
                    SpecialFunctions.AdjustLimit(_chartPoints(_subgroupIndex).Rprilimits.Upper, _powerValue, _betaLevel)
                    SpecialFunctions.AdjustLimit(_chartPoints(_subgroupIndex).Rprilimits.Lower, _powerValue, _betaLevel)

                End If

                If _chartParams.SecondaryFlag = 1 Then

                    _kernelOffset = _chartParams.SecondaryMult * _gridTolerance

                    _chartPoints(_subgroupIndex).RSecLimits.Upper = _chartParams.Mean(_chartIndex) + _kernelOffset

                    If _chartParams.Mean(_chartIndex) - _kernelOffset < 0 Then
                        _chartPoints(_subgroupIndex).RSecLimits.Lower = 0
                    Else
                        _chartPoints(_subgroupIndex).RSecLimits.Lower = _chartParams.Mean(_chartIndex) - _kernelOffset
                    End If

                    SpecialFunctions.AdjustLimit(_chartPoints(_subgroupIndex).RSecLimits.Upper, _powerValue, _betaLevel)
                    SpecialFunctions.AdjustLimit(_chartPoints(_subgroupIndex).RSecLimits.Lower, _powerValue, _betaLevel)

                End If

            End If

        Next

        ' This final check guarantees at least one cancellation poll, since the in-loop poll never
        ' fires when obscount is below 1000.
        ChartHelpers.PollForCancel()

    End Sub

    ''' <summary>
    ''' Marks each point with the first run rule it breaks and counts such points in NumExceptions.
    ''' The outer loop walks segments 1 to _maxSampleSize and the inner loop visits every
    ''' observation, so the work is obscount × _maxSampleSize iterations.
    ''' </summary>
    Private Sub ComputeRuns()

        StyleMapper.AppendLine(_panel.RichTextBox_Notes, _messages(136))
        _chartParams.NumExceptions = 0

        If _chartParams.UseRuns = 0 Then
            ' Only rule slot 1 is checked when runs are off; with runs on, slots 1 to 7 of
            ' _baselineIndices are scanned.
            _rulerIndex = 1
        Else
            _rulerIndex = 7
        End If

        For _chartIndex = 1 To _maxSampleSize

            ' The EWMA and moving-average state is reset for each segment, so values built up in
            ' one segment do not carry into the next.
            _chartParams.EwmaFirstFlag = 0
            _chartParams.Newma = 0
            _chartParams.NewmaR = 0
            _chartParams.MovingAverageCount = 0

            For _subgroupIndex = 1 To _chartParams.obscount

                If _subgroupIndex Mod 1000 = 0 Then
                    ChartHelpers.PollForCancel()
                    StyleMapper.AppendLine(_panel.RichTextBox_Notes, StringTable.ReadString(570508) & CStr(_subgroupIndex))
                End If

                ' Only points of the current segment, matched by absolute value, are evaluated.
                ' The progress note above therefore repeats its counts once per segment.
                If _chartIndex = Math.Abs(_chartPoints(_subgroupIndex).Segment) Then

                    EvaluateRules(_chartIndex, _subgroupIndex, _columnIndex, _chartParams, _designMatrix, _centerLineValues, _covarianceMatrix, _centerMatrix, _chartPoints, _baselineIndices, _panel)

                    ' The lowest-numbered nonzero slot is the rule recorded, stored in Xruns for
                    ' ChartType 1 and in Rruns otherwise. For example, if slots 3 and 5 are set, 3
                    ' is stored.
                    For _headerRowCount = 1 To _rulerIndex

                        If _baselineIndices(_headerRowCount) <> 0 Then

                            If _chartParams.ChartType = 1 Then
                                _chartPoints(_subgroupIndex).Xruns = _headerRowCount
                                Exit For
                            Else
                                _chartPoints(_subgroupIndex).Rruns = _headerRowCount
                                Exit For
                            End If
                        End If
                    Next

                    ' A point counts as an exception when the run field for the current chart type
                    ' is nonzero.
                    If (_chartParams.ChartType = 1 AndAlso _chartPoints(_subgroupIndex).Xruns <> 0) OrElse (_chartParams.ChartType <> 1 AndAlso _chartPoints(_subgroupIndex).Rruns <> 0) Then
                        _chartParams.NumExceptions = _chartParams.NumExceptions + 1
                    End If

                End If

            Next

            ' Polls for cancellation once per segment, after all of that segment's observations.
            ChartHelpers.PollForCancel()
        Next

    End Sub

End Class
End Namespace
