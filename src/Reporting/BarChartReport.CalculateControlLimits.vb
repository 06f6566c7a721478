' Builds histogram series from raw subgroup data, writes subgroup statistics to the processed-data
' storage, sets plot titles and computes control limits for each subgroup. Every routine walks
' _subgroups from 1 to obscount and keys on each subgroup's Segment number, which also selects the
' row in the per-segment tables such as _leftGrid, _centerValues, _matrixA and _meanTable.
' PlotRangeCharts calls SetChartHeaders first, because a storage error recorded in _footerText
' stops the export. CalculateControlLimits fills the X and range limit pairs of each subgroup and
' passes every limit through AdjustLimit with two shared tracker pairs.
Namespace Reporting
    Partial Friend NotInheritable Class BarChartReport

        ''' <summary>
        ''' Pools raw values into 1-based arrays, with slot 0 unused, and draws one histogram for
        ''' all data or one per segment.
        ''' </summary>
        Private Sub BuildChartSeries()
            Dim allValues As Double()
            Dim allCount As Integer
            Dim segmentValues As Double()
            Dim segmentCount As Integer
            StyleMapper.AppendLine(_panel.RichTextBox_Notes, StringTable.ReadString(835609))
            If _parameters.ShowHistogram <> 0 Then
                ' Index 2 picks the _rowOrder entry passed to every histogram drawn here.
                _dataSetIndex = 2
                Select Case _parameters.CalcRows.NumSegments
                    ' With zero or one segment, values from every subgroup with a positive Segment
                    ' are pooled into a single histogram, and subgroups with zero or negative
                    ' Segment are left out.
                    Case 0, 1
                        ' The buffer holds NumVars*obscount values after slot 0, so it fits as
                        ' long as no subgroup carries more than NumVars raw values.
                        ReDim allValues(_parameters.NumVars * _parameters.obscount)
                        allCount = 0
                        For _barCount = 1 To _parameters.obscount
                            If _subgroups(_barCount).Segment > 0 Then
                                For _pageCount = 1 To _subgroups(_barCount).NumRawData
                                    allCount += 1
                                    allValues(allCount) = _subgroups(_barCount).RawData(_pageCount)
                                Next
                            End If
                        Next
                        ' Trims the buffer to the values actually copied. If none were copied,
                        ' only slot 0 remains and allCount is 0.
                        ReDim Preserve allValues(allCount)
                        PlotRenderer2.ShowHistogram("", _panelObjects(20).V(0), CInt(_panelObjects(21).V(0)), _panelObjects(20).PlotSubType, _rowOrder(_dataSetIndex), _headerLabels, allCount, allValues, StringTable.ReadString(39448), StringTable.ReadString(201744), _panel, _parameters.RespVar)
                    Case Else
                        ' With several segments, each segment gets its own histogram, and its
                        ' title suffix comes from _measureName.
                        For CapIndex = 1 To _parameters.CalcRows.NumSegments
                            ReDim segmentValues(_parameters.NumVars * _parameters.obscount)
                            If _parameters.InputType = 1 Then
                                ' With InputType 1 the name includes _backupPath and the segment's
                                ' first and last row numbers. Otherwise StageType 1 appends the
                                ' segment number, and any other case uses _baseLabel alone.
                                _measureName = StringTable.ReadString(938334) & _backupPath & StringTable.ReadString(50523) & CStr(_parameters.CalcRows.rFirst(CapIndex)) & StringTable.ReadString(946523) & CStr(_parameters.CalcRows.RLast(CapIndex)) & _baseLabel
                            ElseIf _parameters.StageType = 1 Then
                                _measureName = _baseLabel & StringTable.ReadString(946955) & CStr(CapIndex)
                            Else
                                _measureName = _baseLabel
                            End If
                            segmentCount = 0
                            For _barCount = 1 To _parameters.obscount
                                ' Only exact matches count here, so subgroups with a negative
                                ' Segment never appear in any per-segment histogram.
                                If _subgroups(_barCount).Segment = CapIndex Then
                                    For _pageCount = 1 To _subgroups(_barCount).NumRawData
                                        segmentCount += 1
                                        segmentValues(segmentCount) = _subgroups(_barCount).RawData(_pageCount)
                                    Next
                                End If
                            Next
                            ' The buffer is reallocated for each segment, so values from one
                            ' segment never carry over to the next.
                            ReDim Preserve segmentValues(segmentCount)
                            PlotRenderer2.ShowHistogram("", _panelObjects(20).V(0), CInt(_panelObjects(21).V(0)), _panelObjects(20).PlotSubType, _rowOrder(_dataSetIndex), _headerLabels, segmentCount, segmentValues, StringTable.ReadString(39448) & _measureName, StringTable.ReadString(201744), _panel, _parameters.RespVar)
                        Next
                End Select
            End If
        End Sub

        ''' <summary>
        ''' Exports each subgroup's mean and its range or standard deviation into processed-data
        ''' storage items 1 and 2, keyed by the subgroup's Row.
        ''' </summary>
        Private Sub PlotRangeCharts()
            SetChartHeaders()
            ' This also stops when _footerText was already set before this call, not just when
            ' SetChartHeaders sets it.
            If _footerText <> "" Then
                Exit Sub
            End If
            If Not GlobalSettings.CurrentProcDataStorage.Active Then
                Exit Sub
            End If
            StyleMapper.AppendLine(_panel.RichTextBox_Notes, _categoryNames(49))
            For _tickCount = 1 To _parameters.obscount
                ' Every 1000 subgroups, for example at 1000 and 2000, it gives a cancel request a
                ' chance to act and logs progress to the notes box.
                If _tickCount Mod 1000 = 0 Then
                    ChartHelpers.PollForCancel()
                    StyleMapper.AppendLine(_panel.RichTextBox_Notes, StringTable.ReadString(570508) & CStr(_tickCount))
                End If
                ' Each item is written only if the storage marks it active, so either column can
                ' be skipped on its own.
                If GlobalSettings.CurrentProcDataStorage.ItemIsActive(1) Then
                    ProcDataHelpers.StoreDouble(_subgroups(_tickCount).xbar, _subgroups(_tickCount).Row, 1, 0)
                End If
                If GlobalSettings.CurrentProcDataStorage.ItemIsActive(2) Then
                    ' The value in item 2 matches the chart type chosen in SetChartHeaders: range
                    ' when RangeChart is 0, SD otherwise.
                    If _parameters.RangeChart = 0 Then
                        ProcDataHelpers.StoreDouble(_subgroups(_tickCount).Range, _subgroups(_tickCount).Row, 2, 0)
                    Else
                        ProcDataHelpers.StoreDouble(_subgroups(_tickCount).SD, _subgroups(_tickCount).Row, 2, 0)
                    End If
                End If
            Next
        End Sub

        ''' <summary>
        ''' Only index 2 of the title arrays is filled, and indexes 0 and 1 stay Nothing. For the
        ''' range chart the long and short titles are the same string.
        ''' </summary>
        Private Sub SetChartHeaders()
            Dim longTitles(2) As String
            Dim shortTitles(2) As String
            If _parameters.RangeChart = 0 Then
                longTitles(2) = StringTable.ReadString(723887)
                shortTitles(2) = longTitles(2)
            Else
                longTitles(2) = StringTable.ReadString(947005)
                shortTitles(2) = StringTable.ReadString(724123)
            End If
            GlobalSettings.CurrentProcDataStorage.InitializeStorage(New Integer() {267, 268}, Nothing, 1, "", "", 254, 255, 256, 257, 258, 259, 260, 261, longTitles, shortTitles, Nothing, _panelObjects, "")
            ' A non-empty FormError is copied to _footerText, which PlotRangeCharts checks to skip
            ' the export.
            If GlobalSettings.CurrentProcDataStorage.FormError <> "" Then
                _footerText = GlobalSettings.CurrentProcDataStorage.FormError
            End If
        End Sub

        Private Sub SetPlotTitles()
            _headerType.Ptt.Title = _categoryNames(1)
            _headerType.Ptt.Line1a = _categoryNames(19)
            _headerType.Ptt.Line1b = _fileName
            ' Subtitle lines are set only when a subtitle exists. Otherwise Line2a and Line2b keep
            ' whatever they held before.
            If _parameters.ReportSubTitle > "" Then
                _headerType.Ptt.Line2a = _categoryNames(122)
                _headerType.Ptt.Line2b = _parameters.ReportSubTitle
            End If
            _headerType.Ptt.Line3a = ""
            _headerType.Ptt.Line3b = ""
        End Sub

        ''' <summary>
        ''' Computes X-chart limits from the segment center and spread, then overwrites
        ''' Mean(CapIndex) with the center for the range or SD chart. That is why the X limits must
        ''' be computed first, and why Mean holds the range-chart center after the loop.
        ''' </summary>
        Private Sub CalculateControlLimits()
            ' Skips all work when both flags are 0. Each limit pair below is built only when its
            ' flag equals exactly 1.
            If _parameters.PrimaryFlag + _parameters.SecondaryFlag = 0 Then
                Exit Sub
            End If
            ' The trackers are seeded at opposite extremes, lower at +1.7E+308 and upper at
            ' -1.7E+308, before AdjustLimit receives every limit. _rangeMaxTracker and
            ' _correlation form the same kind of pair for range limits.
            _globalUpperLimit = -1.7E+308
            _globalLowerLimit = -_globalUpperLimit
            _correlation = -1.7E+308
            _rangeMaxTracker = -_correlation
            For _barCount = 1 To _parameters.obscount
                If _barCount Mod 1000 = 0 Then
                    ChartHelpers.PollForCancel()
                    StyleMapper.AppendLine(_panel.RichTextBox_Notes, StringTable.ReadString(570508) & CStr(_barCount))
                End If
                ' Negative segment numbers are folded to positive here. Subgroups with Count 0 or
                ' Segment 0 are skipped and keep any earlier limits.
                CapIndex = Math.Abs(_subgroups(_barCount).Segment)
                If _subgroups(_barCount).Count > 0 And CapIndex > 0 Then
                    ' Standard error of the subgroup mean: with _leftGrid 2.0 and Count 4, the
                    ' spread is 2.0/2 = 1.0, so PrimaryMult 3 gives limits of Mean±3.
                    _scatterSpread = _leftGrid(CapIndex, _columnIndex2) / Math.Sqrt(_subgroups(_barCount).Count)
                    ' FixedMeanInt selects which _centerValues column supplies the center: column
                    ' 1 when it is 0, column 0 otherwise.
                    If _parameters.FixedMeanInt = 0 Then
                        _parameters.Mean(CapIndex) = _centerValues(CapIndex, 1)
                    Else
                        _parameters.Mean(CapIndex) = _centerValues(CapIndex, 0)
                    End If
                    If _parameters.PrimaryFlag = 1 Then
                        _limitWidth = _parameters.PrimaryMult * _scatterSpread
                        _subgroups(_barCount).XPriLimits.Upper = _parameters.Mean(CapIndex) + _limitWidth
                        _subgroups(_barCount).XPriLimits.Lower = _parameters.Mean(CapIndex) - _limitWidth
                        SpecialFunctions.AdjustLimit(_subgroups(_barCount).XPriLimits.Upper, _globalLowerLimit, _globalUpperLimit)
                        SpecialFunctions.AdjustLimit(_subgroups(_barCount).XPriLimits.Lower, _globalLowerLimit, _globalUpperLimit)
                    End If
                    If _parameters.SecondaryFlag = 1 Then
                        _limitWidth = _parameters.SecondaryMult * _scatterSpread
                        _subgroups(_barCount).XSecLimits.Upper = _parameters.Mean(CapIndex) + _limitWidth
                        _subgroups(_barCount).XSecLimits.Lower = _parameters.Mean(CapIndex) - _limitWidth
                        SpecialFunctions.AdjustLimit(_subgroups(_barCount).XSecLimits.Upper, _globalLowerLimit, _globalUpperLimit)
                        SpecialFunctions.AdjustLimit(_subgroups(_barCount).XSecLimits.Lower, _globalLowerLimit, _globalUpperLimit)
                    End If
                    If _parameters.RangeChart = 0 Then
                        _parameters.Mean(CapIndex) = _matrixA(CapIndex, _columnIndex2)
                        ' A full-size subgroup reuses the precomputed d3mc, and any other size
                        ' gets a factor computed from its Count and _rangeFactors.
                        If _subgroups(_barCount).Count = _parameters.MaxCount Then
                            _currentD3 = _parameters.d3mc
                        Else
                            _currentD3 = DistributionFunctions.ApproximateCriticalValue(_subgroups(_barCount).Count, _rangeFactors)
                        End If
                        _scatterSpread = _currentD3 * _leftGrid(CapIndex, _columnIndex2)
                    Else
                        If _subgroups(_barCount).Count = _parameters.MaxCount Then
                            _currentF1 = _parameters.f1mc
                        Else
                            ' For the SD chart, the factor for sizes other than MaxCount comes
                            ' from GammaRatioScale and then SqrtOneMinusSquare of that result.
                            _adjustedStdDev = DistributionFunctions.GammaRatioScale(_subgroups(_barCount).Count)
                            _currentF1 = DistributionFunctions.SqrtOneMinusSquare(_subgroups(_barCount).Count, _adjustedStdDev)
                        End If
                        _parameters.Mean(CapIndex) = _meanTable(CapIndex, _columnIndex2)
                        _scatterSpread = _currentF1 * _leftGrid(CapIndex, _columnIndex2)
                    End If
                    If _parameters.PrimaryFlag = 1 Then
                        _limitWidth = _parameters.PrimaryMult * _scatterSpread
                        _subgroups(_barCount).Rprilimits.Upper = _parameters.Mean(CapIndex) + _limitWidth
                        ' Range and SD values cannot be negative, so a lower limit below zero is
                        ' clamped: a center of 2 with width 3 gives Upper 5 and Lower 0.
                        If _parameters.Mean(CapIndex) - _limitWidth < 0 Then
                            _subgroups(_barCount).Rprilimits.Lower = 0
                        Else
                            _subgroups(_barCount).Rprilimits.Lower = _parameters.Mean(CapIndex) - _limitWidth
                        End If
                        SpecialFunctions.AdjustLimit(_subgroups(_barCount).Rprilimits.Upper, _rangeMaxTracker, _correlation)
                        SpecialFunctions.AdjustLimit(_subgroups(_barCount).Rprilimits.Lower, _rangeMaxTracker, _correlation)
                    End If
                    If _parameters.SecondaryFlag = 1 Then
                        _limitWidth = _parameters.SecondaryMult * _scatterSpread
                        _subgroups(_barCount).RSecLimits.Upper = _parameters.Mean(CapIndex) + _limitWidth
                        If _parameters.Mean(CapIndex) - _limitWidth < 0 Then
                            _subgroups(_barCount).RSecLimits.Lower = 0
                        Else
                            _subgroups(_barCount).RSecLimits.Lower = _parameters.Mean(CapIndex) - _limitWidth
                        End If
                        SpecialFunctions.AdjustLimit(_subgroups(_barCount).RSecLimits.Upper, _rangeMaxTracker, _correlation)
                        SpecialFunctions.AdjustLimit(_subgroups(_barCount).RSecLimits.Lower, _rangeMaxTracker, _correlation)
                    End If
                End If
            Next
            ' Gives a final cancel check after the loop, since the check inside the loop only
            ' fires on multiples of 1000.
            ChartHelpers.PollForCancel()
        End Sub

    End Class
End Namespace
