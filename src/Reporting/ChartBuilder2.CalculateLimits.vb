' Computes and stores per-observation control limits and run-rule exceptions for a two-part
' subgroup chart: a mean chart, plus a range or standard-deviation chart chosen by RangeChart.
' WriteSubgroupRows opens process-data storage through ReadProcessData and writes each
' observation's range or SD. CalculateLimits fills the upper and lower limits for both charts from
' per-segment factor tables. CountRunExceptions then runs EvaluateRules segment by segment. The
' long loops share one pattern: every 1000 observations they poll for cancellation and append a
' progress count to the notes box.
Imports System.Math
Namespace Reporting
Partial Friend NotInheritable Class ChartBuilder2
    ''' <summary>
    ''' Writes nothing unless storage opened without a form error and is active. Each observation's
    ''' row gets Range when RangeChart is 0 and SD otherwise.
    ''' </summary>
    Private Sub WriteSubgroupRows()
        Call ReadProcessData()
        If _errorMessage <> "" Then Exit Sub
        If Not GlobalSettings.CurrentProcDataStorage.Active Then Exit Sub
        StyleMapper.AppendLine(_panel.RichTextBox_Notes, _messages(49))
        For _zColumn = 1 To _parameters.obscount
            ' Progress is reported at observations 1000, 2000 and so on, so runs shorter than 1000
            ' observations show no counter.
            If (_zColumn Mod 1000 = 0) Then
                ChartHelpers.PollForCancel()
                StyleMapper.AppendLine(_panel.RichTextBox_Notes, StringTable.ReadString(1019038) & CStr(_zColumn))
            End If
            If (_parameters.RangeChart = 0) Then
                ProcDataHelpers.StoreDouble(XbarTypeArray(_zColumn).Range, XbarTypeArray(_zColumn).Row, 1, 0)
            Else
                ProcDataHelpers.StoreDouble(XbarTypeArray(_zColumn).SD, XbarTypeArray(_zColumn).Row, 1, 0)
            End If
        Next _zColumn
    End Sub
    ''' <summary>
    ''' Opens the shared process-data storage. Any FormError it reports is copied into
    ''' _errorMessage, which the caller checks before writing.
    ''' </summary>
    Private Sub ReadProcessData()
        Call GlobalSettings.CurrentProcDataStorage.InitializeStorage(New Integer() {253},
         Nothing, 1, "", "", 254, 255, 256, 257, 258, 259, 260, 261, Nothing, Nothing, Nothing, _panelObjects, "")
        If GlobalSettings.CurrentProcDataStorage.FormError <> "" Then _errorMessage = GlobalSettings.CurrentProcDataStorage.FormError
    End Sub
    Private Sub SetReportTitle()
        _heSettings.Ptt.Title = _messages(1)
        _heSettings.Ptt.Line1a = _messages(19)
        _heSettings.Ptt.Line1b = _formulaText
        If _parameters.ReportSubTitle > "" Then
            _heSettings.Ptt.Line2a = _messages(122)
            _heSettings.Ptt.Line2b = _parameters.ReportSubTitle
        End If
        _heSettings.Ptt.Line3a = ""
        _heSettings.Ptt.Line3b = ""
    End Sub
    ''' <summary>
    ''' Works per observation, using its segment's factors. Mean-chart limits are Mean ±
    ''' mult·ScaleFactors/√Count. For example, a scale of 2, a count of 4 and a multiplier of 3 give
    ''' a sigma of 1 and a delta of 3, so a mean of 10 yields limits of 13 and 7. The second chart
    ''' then reuses _parameters.Mean for its own center line.
    ''' </summary>
    Private Sub CalculateLimits()
        ' Returns at once when neither limit set is requested. Each limit set below is filled only
        ' when its flag equals 1.
        If _parameters.PrimaryFlag + _parameters.SecondaryFlag = 0 Then Exit Sub
        ' Bounds passed to AdjustLimit for the mean chart: ±1.7E+308, close to the Double range.
        _minimumDetectable = -1.7E+308
        _maximumDetectable = -_minimumDetectable
        ' The second chart uses its own pair of bounds, _chiStatistic low at -1.7E+308 and
        ' _fStatistic high at +1.7E+308.
        _chiStatistic = -1.7E+308
        _fStatistic = -_chiStatistic
        For _index = 1 To _parameters.obscount
            If (_index Mod 1000 = 0) Then
                ChartHelpers.PollForCancel()
                StyleMapper.AppendLine(_panel.RichTextBox_Notes, StringTable.ReadString(570508) & CStr(_index))
            End If
            ' The segment's sign is dropped, so a negative segment uses the same factor row as its
            ' positive value.
            CurrentIndex = Abs(XbarTypeArray(_index).Segment)
            ' Observations with no data or with segment 0 keep whatever limits they already hold.
            If XbarTypeArray(_index).Count > 0 And CurrentIndex > 0 Then
                _sigmaValue = ScaleFactors(CurrentIndex, ColumnIndex) / Sqrt(XbarTypeArray(_index).Count)
                ' The FixedMeanInt flag selects the center column of _meanTable: column 1 when it
                ' is 0, column 0 otherwise.
                If _parameters.FixedMeanInt = 0 Then
                    _parameters.Mean(CurrentIndex) = _meanTable(CurrentIndex, 1)
                Else
                    _parameters.Mean(CurrentIndex) = _meanTable(CurrentIndex, 0)
                End If
                If _parameters.PrimaryFlag = 1 Then
                    _limitDelta = _parameters.PrimaryMult * _sigmaValue
                    XbarTypeArray(_index).XPriLimits.Upper = _parameters.Mean(CurrentIndex) + _limitDelta
                    XbarTypeArray(_index).XPriLimits.Lower = _parameters.Mean(CurrentIndex) - _limitDelta
                    SpecialFunctions.AdjustLimit(XbarTypeArray(_index).XPriLimits.Upper, _maximumDetectable, _minimumDetectable)
                    SpecialFunctions.AdjustLimit(XbarTypeArray(_index).XPriLimits.Lower, _maximumDetectable, _minimumDetectable)
                End If
                If _parameters.SecondaryFlag = 1 Then
                    _limitDelta = _parameters.SecondaryMult * _sigmaValue
                    XbarTypeArray(_index).XSecLimits.Upper = _parameters.Mean(CurrentIndex) + _limitDelta
                    XbarTypeArray(_index).XSecLimits.Lower = _parameters.Mean(CurrentIndex) - _limitDelta
                    SpecialFunctions.AdjustLimit(XbarTypeArray(_index).XSecLimits.Upper, _maximumDetectable, _minimumDetectable)
                    SpecialFunctions.AdjustLimit(XbarTypeArray(_index).XSecLimits.Lower, _maximumDetectable, _minimumDetectable)
                End If
                If _parameters.RangeChart = 0 Then
                    ' Overwrites the mean-chart center in _parameters.Mean, so after this point
                    ' Mean(CurrentIndex) holds the second chart's center line.
                    _parameters.Mean(CurrentIndex) = CenterFactors(CurrentIndex, ColumnIndex)
                    ' A subgroup of full size uses the precomputed MeanFactorD3. A smaller
                    ' subgroup gets its factor recomputed from its own count.
                    If XbarTypeArray(_index).Count = _parameters.MaxCount Then
                        _d3Factor = _parameters.MeanFactorD3
                    Else
                        _d3Factor = DistributionFunctions.ApproximateCriticalValue(XbarTypeArray(_index).Count, CountMeans)
                    End If
                    _sigmaValue = _d3Factor * ScaleFactors(CurrentIndex, ColumnIndex)
                Else
                    ' The same choice applies to the width factor: MeanFactorF1 for full
                    ' subgroups, otherwise a value derived from GammaRatioScale for this count.
                    If XbarTypeArray(_index).Count = _parameters.MaxCount Then
                        SecondaryWidth = _parameters.MeanFactorF1
                    Else
                        UpperSigmaSum = DistributionFunctions.GammaRatioScale(XbarTypeArray(_index).Count)
                        SecondaryWidth = DistributionFunctions.SqrtOneMinusSquare(XbarTypeArray(_index).Count, UpperSigmaSum)
                    End If
                    _parameters.Mean(CurrentIndex) = CenterFactorsAlt(CurrentIndex, ColumnIndex)
                    _sigmaValue = SecondaryWidth * ScaleFactors(CurrentIndex, ColumnIndex)
                End If
                If _parameters.PrimaryFlag = 1 Then
                    _limitDelta = _parameters.PrimaryMult * _sigmaValue
                    XbarTypeArray(_index).Rprilimits.Upper = _parameters.Mean(CurrentIndex) + _limitDelta
                    ' A range or SD cannot be negative, so the lower limit is floored at 0. For
                    ' example, a center of 2 with a delta of 3 gives a lower limit of 0, not -1.
                    If _parameters.Mean(CurrentIndex) - _limitDelta < 0 Then
                        XbarTypeArray(_index).Rprilimits.Lower = 0
                    Else
                        XbarTypeArray(_index).Rprilimits.Lower = _parameters.Mean(CurrentIndex) - _limitDelta
                    End If
                    SpecialFunctions.AdjustLimit(XbarTypeArray(_index).Rprilimits.Upper, _fStatistic, _chiStatistic)
                    SpecialFunctions.AdjustLimit(XbarTypeArray(_index).Rprilimits.Lower, _fStatistic, _chiStatistic)
                End If
                If _parameters.SecondaryFlag = 1 Then
                    _limitDelta = _parameters.SecondaryMult * _sigmaValue
                    XbarTypeArray(_index).RSecLimits.Upper = _parameters.Mean(CurrentIndex) + _limitDelta
                    If _parameters.Mean(CurrentIndex) - _limitDelta < 0 Then
                        XbarTypeArray(_index).RSecLimits.Lower = 0
                    Else
                        XbarTypeArray(_index).RSecLimits.Lower = _parameters.Mean(CurrentIndex) - _limitDelta
                    End If
                    SpecialFunctions.AdjustLimit(XbarTypeArray(_index).RSecLimits.Upper, _fStatistic, _chiStatistic)
                    SpecialFunctions.AdjustLimit(XbarTypeArray(_index).RSecLimits.Lower, _fStatistic, _chiStatistic)
                End If
            End If
        Next _index
        ' A final poll, so a cancel can take effect even when the observation count is below 1000.
        ChartHelpers.PollForCancel()
    End Sub
    ''' <summary>
    ''' Counts observations flagged by any run rule, passing over the observations once per segment,
    ''' which makes the work grow as segments × obscount.
    ''' </summary>
    Private Sub CountRunExceptions()
        StyleMapper.AppendLine(_panel.RichTextBox_Notes, _messages(136))
        _parameters.NumExceptions = 0
        ' _tickIndex sets how many _runLengths slots are inspected: slot 1 alone without run
        ' rules, slots 1 to 7 with them.
        If _parameters.UseRuns = 0 Then
            _tickIndex = 1
        Else
            _tickIndex = 7
        End If
        For CurrentIndex = 1 To LastSubgroupIndex
            ' Per-segment moving-average state is reset so that rule evaluation does not carry
            ' over from the previous segment.
            _parameters.EwmaFirstFlag = 0
            _parameters.Newma = 0
            _parameters.NewmaR = 0
            _parameters.MovingAverageCount = 0
            For _index = 1 To _parameters.obscount
                If (_index Mod 1000 = 0) Then
                    ChartHelpers.PollForCancel()
                    StyleMapper.AppendLine(_panel.RichTextBox_Notes, StringTable.ReadString(570508) & CStr(_index))
                End If
                If CurrentIndex = Abs(XbarTypeArray(_index).Segment) Then
                    ' EvaluateRules receives the shared tables and _runLengths. The slots read
                    ' just after this call decide which rule, if any, is recorded for the
                    ' observation.
                    EvaluateRules(CurrentIndex, _index, ColumnIndex, _parameters, _meanTable, ScaleFactors, CenterFactors, CenterFactorsAlt, XbarTypeArray, _runLengths, _panel)
                    ' Scans in ascending order and stops at the first non-zero slot, so the
                    ' lowest-numbered triggered rule is stored. ChartType 1 writes Xruns, and any
                    ' other value writes Rruns.
                    For _panelIndex = 1 To _tickIndex
                        If _runLengths(_panelIndex) <> 0 Then
                            If _parameters.ChartType = 1 Then
                                XbarTypeArray(_index).Xruns = _panelIndex
                            Else
                                XbarTypeArray(_index).Rruns = _panelIndex
                            End If
                            Exit For
                        End If
                    Next _panelIndex
                    ' An observation adds one to NumExceptions when the runs field for the current
                    ' chart type is non-zero.
                    If (_parameters.ChartType = 1 AndAlso XbarTypeArray(_index).Xruns <> 0) OrElse (_parameters.ChartType <> 1 AndAlso XbarTypeArray(_index).Rruns <> 0) Then
                        _parameters.NumExceptions = _parameters.NumExceptions + 1
                    End If
                End If
            Next _index
            ChartHelpers.PollForCancel()
        Next CurrentIndex
    End Sub
End Class
End Namespace
