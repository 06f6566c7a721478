' Computes per-subgroup control limits and run-rule exceptions for a subgroup-mean chart paired
' with a range or standard-deviation chart, and writes the range or SD values into the
' processed-data storage. PlotRangeRows first calls RunDataProcessing to initialise that storage
' and stops on any reported error. CalculateLimits and CountRunExceptions both walk the shared
' _subgroups array by observation number and look up per-segment values using the absolute Segment
' value and _clusterCount. Long loops poll for cancellation and post progress to the panel notes
' every 1000 subgroups.
Namespace Reporting
Partial Friend NotInheritable Class ChartLayoutState

#Region "Process Data"

    ''' <summary>
    ''' Writes one value per subgroup into the storage set up by RunDataProcessing, at that
    ''' subgroup's Row and column 1, posting progress to the panel as it goes.
    ''' </summary>
    Private Sub PlotRangeRows()
        RunDataProcessing()
        ' RunDataProcessing reports failure only through _errorMessage, so storing must not start
        ' once it has been set.
        If _errorMessage <> "" Then Exit Sub
        If Not GlobalSettings.CurrentProcDataStorage.Active Then Exit Sub
        Dim G As ZENDEZO.PanelFrm
        G = _panel
        StyleMapper.AppendLine(G.RichTextBox_Notes, _messages(49))
        ' _lineStyle is a class field used as the loop counter, not a local.
        For _lineStyle = 1 To _xbarParams.obscount
            ' Fires on observations 1000, 2000 and so on, so short data sets never poll or post
            ' progress.
            If _lineStyle Mod 1000 = 0 Then
                ChartHelpers.PollForCancel()
                G = _panel
                StyleMapper.AppendLine(G.RichTextBox_Notes, StringTable.ReadString(1019038) & _lineStyle)
            End If
            ' A RangeChart value of 0 stores each subgroup's Range; any other value stores its SD.
            If _xbarParams.RangeChart = 0 Then
                ProcDataHelpers.StoreDouble(_subgroups(_lineStyle).Range, _subgroups(_lineStyle).Row, 1, 0)
            Else
                ProcDataHelpers.StoreDouble(_subgroups(_lineStyle).SD, _subgroups(_lineStyle).Row, 1, 0)
            End If
        Next _lineStyle
    End Sub

    ''' <summary>
    ''' Sets up the current processed-data storage with the panel objects and copies any form error
    ''' into _errorMessage for callers to check.
    ''' </summary>
    Private Sub RunDataProcessing()
        ' Only Parms(1) is filled; index 0 stays Nothing.
        Dim Parms(1) As String
        Parms(1) = StringTable.ReadString(947005)
        With GlobalSettings.CurrentProcDataStorage
            .InitializeStorage(New Integer() {253}, Nothing, 1, "", "", 254, 255, 256, 257, 258, 259, 260, 261, Parms, Nothing, Nothing, _panelObjects, "")
        End With
        If GlobalSettings.CurrentProcDataStorage.FormError <> "" Then _errorMessage = GlobalSettings.CurrentProcDataStorage.FormError
    End Sub

    ''' <summary>
    ''' Fills the report title block from the message table and the report title, and always blanks
    ''' the third line.
    ''' </summary>
    Private Sub SetReportTitles()
        With _heSettings.Ptt
            .Title = _messages(1)
            .Line1a = _messages(19)
            .Line1b = _reportTitle
            ' Line2 is set only when a subtitle exists; otherwise Line2a and Line2b keep whatever
            ' values they already had.
            If _xbarParams.ReportSubTitle > "" Then
                .Line2a = _messages(122)
                .Line2b = _xbarParams.ReportSubTitle
            End If
            .Line3a = ""
            .Line3b = ""
        End With
    End Sub

    ''' <summary>
    ''' Sets primary and secondary limits for each subgroup, on both the mean chart and the range/SD
    ''' chart, whenever the matching flag equals 1.
    ''' </summary>
    Private Sub CalculateLimits()

        If _xbarParams.PrimaryFlag + _xbarParams.SecondaryFlag = 0 Then Exit Sub
        ' The mean-chart bounds start at the negative and positive 1.7E+308 extremes and are
        ' passed to AdjustLimit with every X limit; the range bounds are seeded the same way.
        _valueSum = (-1.7E+308)
        _valueSquared = -_valueSum
        _rangeMinimum = (-1.7E+308)
        _rangeMaximum = -_rangeMinimum
        For _lineWidth = 1 To _xbarParams.obscount
            If _lineWidth Mod 1000 = 0 Then
                ChartHelpers.PollForCancel()
                Dim panel As ZENDEZO.PanelFrm
                panel = _panel
                StyleMapper.AppendLine(panel.RichTextBox_Notes, StringTable.ReadString(570508) & _lineWidth)
            End If
            _chartIndex = Math.Abs(_subgroups(_lineWidth).Segment)
            ' Subgroups with no observations or a zero segment get no limits and keep their old
            ' values.
            If _subgroups(_lineWidth).Count > 0 And _chartIndex > 0 Then
                ' This is the segment's spread divided by the square root of the subgroup size: a
                ' spread of 2 with Count 4 gives 1.
                _outlierThreshold = _pointMatrix(_chartIndex, _clusterCount) / Math.Sqrt(_subgroups(_lineWidth).Count)
                ' FixedMeanInt 0 takes the centre from column 1 of _meanTable; any other value
                ' takes it from column 0.
                If _xbarParams.FixedMeanInt = 0 Then _xbarParams.Mean(_chartIndex) = _meanTable(_chartIndex, 1) Else _xbarParams.Mean(_chartIndex) = _meanTable(_chartIndex, 0)

                If _xbarParams.PrimaryFlag = 1 Then
                    ' With Mean 10, PrimaryMult 3 and threshold 1, the limits are 13 and 7.
                    _distanceSum = _xbarParams.PrimaryMult * _outlierThreshold
                    _subgroups(_lineWidth).XPriLimits.Upper = _xbarParams.Mean(_chartIndex) + _distanceSum
                    _subgroups(_lineWidth).XPriLimits.Lower = _xbarParams.Mean(_chartIndex) - _distanceSum
                    SpecialFunctions.AdjustLimit(_subgroups(_lineWidth).XPriLimits.Upper, _valueSquared, _valueSum)
                    SpecialFunctions.AdjustLimit(_subgroups(_lineWidth).XPriLimits.Lower, _valueSquared, _valueSum)
                End If
                If _xbarParams.SecondaryFlag = 1 Then
                    _distanceSum = _xbarParams.SecondaryMult * _outlierThreshold
                    _subgroups(_lineWidth).XSecLimits.Upper = _xbarParams.Mean(_chartIndex) + _distanceSum
                    _subgroups(_lineWidth).XSecLimits.Lower = _xbarParams.Mean(_chartIndex) - _distanceSum
                    SpecialFunctions.AdjustLimit(_subgroups(_lineWidth).XSecLimits.Upper, _valueSquared, _valueSum)
                    SpecialFunctions.AdjustLimit(_subgroups(_lineWidth).XSecLimits.Lower, _valueSquared, _valueSum)
                End If

                ' Mean(_chartIndex) is overwritten here with the range/SD centre, so the X limits
                ' above must be computed first, and after the loop Mean holds the range/SD centre.
                If _xbarParams.RangeChart = 0 Then
                    _xbarParams.Mean(_chartIndex) = _centerMatrix(_chartIndex, _clusterCount)
                    ' Full-size subgroups reuse the precomputed MeanFactorD3; any other size gets
                    ' a factor approximated from Count and _meanFactors.
                    If _subgroups(_lineWidth).Count = _xbarParams.MaxCount Then _d3Factor = _xbarParams.MeanFactorD3 Else _d3Factor = DistributionFunctions.ApproximateCriticalValue(_subgroups(_lineWidth).Count, _meanFactors)
                    _outlierThreshold = _d3Factor * _pointMatrix(_chartIndex, _clusterCount)
                Else
                    If _subgroups(_lineWidth).Count = _xbarParams.MaxCount Then       'calculate factors
                        _combinedSigma = _xbarParams.MeanFactorF1
                    Else
                        ' Subgroups smaller or larger than MaxCount get a factor computed from
                        ' Count instead of the stored MeanFactorF1.
                        _combinedCenterSpread = DistributionFunctions.GammaRatioScale(_subgroups(_lineWidth).Count)
                        _combinedSigma = DistributionFunctions.SqrtOneMinusSquare(_subgroups(_lineWidth).Count, _combinedCenterSpread)
                    End If
                    _xbarParams.Mean(_chartIndex) = _altCenterMatrix(_chartIndex, _clusterCount)
                    _outlierThreshold = _combinedSigma * _pointMatrix(_chartIndex, _clusterCount)
                End If

                If _xbarParams.PrimaryFlag = 1 Then
                    _distanceSum = _xbarParams.PrimaryMult * _outlierThreshold
                    _subgroups(_lineWidth).Rprilimits.Upper = _xbarParams.Mean(_chartIndex) + _distanceSum
                    ' The lower limit is clamped at 0: with centre 2, multiplier 3 and threshold
                    ' 1, Upper is 5 and Lower becomes 0 rather than -1.
                    If _xbarParams.Mean(_chartIndex) - _distanceSum < 0 Then _subgroups(_lineWidth).Rprilimits.Lower = 0 Else _subgroups(_lineWidth).Rprilimits.Lower = _xbarParams.Mean(_chartIndex) - _distanceSum
                    SpecialFunctions.AdjustLimit(_subgroups(_lineWidth).Rprilimits.Upper, _rangeMaximum, _rangeMinimum)
                    SpecialFunctions.AdjustLimit(_subgroups(_lineWidth).Rprilimits.Lower, _rangeMaximum, _rangeMinimum)
                End If
                If _xbarParams.SecondaryFlag = 1 Then
                    _distanceSum = _xbarParams.SecondaryMult * _outlierThreshold
                    _subgroups(_lineWidth).RSecLimits.Upper = _xbarParams.Mean(_chartIndex) + _distanceSum
                    If _xbarParams.Mean(_chartIndex) - _distanceSum < 0 Then _subgroups(_lineWidth).RSecLimits.Lower = 0 Else _subgroups(_lineWidth).RSecLimits.Lower = _xbarParams.Mean(_chartIndex) - _distanceSum
                    SpecialFunctions.AdjustLimit(_subgroups(_lineWidth).RSecLimits.Upper, _rangeMaximum, _rangeMinimum)
                    SpecialFunctions.AdjustLimit(_subgroups(_lineWidth).RSecLimits.Lower, _rangeMaximum, _rangeMinimum)
                End If
            End If
        Next _lineWidth
        ' This extra poll means cancellation is checked even when there are fewer than 1000
        ' subgroups.
        ChartHelpers.PollForCancel()
    End Sub

    ''' <summary>
    ''' Finds the first triggered rule for each subgroup of each segment and counts the subgroups
    ''' whose Rruns ends up nonzero.
    ''' </summary>
    Private Sub CountRunExceptions()
        Dim G As ZENDEZO.PanelFrm

        G = _panel
        StyleMapper.AppendLine(G.RichTextBox_Notes, _messages(136))

        _xbarParams.NumExceptions = 0
        ' UseRuns 0 limits the scan below to rule 1; otherwise rules 1 to 7 are checked.
        If _xbarParams.UseRuns = 0 Then _maxRulerCount = 1 Else _maxRulerCount = 7
        For _chartIndex = 1 To _chartCount
            ' The resets happen once per segment, so running values left from one segment's last
            ' subgroup do not carry into the next segment's first.
            _xbarParams.EwmaFirstFlag = 0                                   'reset initial ewma flag
            _xbarParams.Newma = 0                                           'reset ewma last value of moving average
            _xbarParams.NewmaR = 0                                          'reset ewmar last value of moving average for range
            _xbarParams.MovingAverageCount = 0                              'reset ma last value position within sequence
            For _lineWidth = 1 To _xbarParams.obscount
                If _lineWidth Mod 1000 = 0 Then
                    ChartHelpers.PollForCancel()
                    G = _panel
                    StyleMapper.AppendLine(G.RichTextBox_Notes, StringTable.ReadString(570508) & _lineWidth)
                End If
                ' Each pass over all observations handles only that segment's subgroups, so the
                ' total work is _chartCount times obscount.
                If _chartIndex = Math.Abs(_subgroups(_lineWidth).Segment) Then
                    EvaluateRules(_chartIndex, _lineWidth, _clusterCount, _xbarParams, _meanTable, _pointMatrix, _centerMatrix, _altCenterMatrix, _subgroups, _stratumIndices, _panel)
                    ' The lowest-numbered nonzero entry wins: if entries 1 and 2 are 0 and entry 3
                    ' is set, the stored run number is 3.
                    For _pageNumber = 1 To _maxRulerCount
                        If _stratumIndices(_pageNumber) <> 0 Then
                            If _xbarParams.ChartType = 1 Then _subgroups(_lineWidth).Xruns = _pageNumber Else _subgroups(_lineWidth).Rruns = _pageNumber
                            Exit For
                        End If
                    Next _pageNumber
                    If _subgroups(_lineWidth).Rruns <> 0 Then              'the R chart is used for
                        _xbarParams.NumExceptions = _xbarParams.NumExceptions + 1  'counting runs.
                    End If
                End If
            Next _lineWidth                                                 'all X values for a given Series/Segment
            ChartHelpers.PollForCancel()
        Next _chartIndex

    End Sub

#End Region

End Class
End Namespace
