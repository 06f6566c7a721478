' Builds the data behind a control-chart report: it stores per-subgroup values in the active
' process-data storage, sets the report header text, computes primary and secondary limits for the
' X chart and the range or SD chart, and counts run-rule exceptions. All of these work over the
' shared _subgroups array from 1 to _chartParams.obscount. Each subgroup's absolute Segment
' selects a row in Projection, CountMatrix, Matrix and AltCenterMatrix, and ColumnIndex selects
' the column. The long loops poll for cancellation and log progress to the notes box every 1000
' subgroups.
Option Strict Off
Option Explicit On

Namespace Reporting
    Partial Friend NotInheritable Class ControlChartBuilder

        ''' <summary>
        ''' Writes each subgroup's mean as storage item 1 and its range or SD as item 2, keyed by
        ''' the subgroup's Row.
        ''' </summary>
        Private Sub PopulateChartData()
            SetProcDataStorage()
            ' SetProcDataStorage copies any form error into ReportTitle, so a failed setup stops
            ' here; any other non-empty ReportTitle stops it too.
            If ReportTitle <> "" Then
                Exit Sub
            End If
            If Not GlobalSettings.CurrentProcDataStorage.Active Then
                Exit Sub
            End If
            StyleMapper.AppendLine(_panel.RichTextBox_Notes, _messages(49))
            ' Subgroups are 1-based, so the progress check fires at 1000, 2000 and so on, and
            ' never on an empty run.
            For ColorIndex = 1 To _chartParams.obscount
                If ColorIndex Mod 1000 = 0 Then
                    ChartHelpers.PollForCancel()
                    StyleMapper.AppendLine(_panel.RichTextBox_Notes, StringTable.ReadString(570508) & ColorIndex)
                End If
                If GlobalSettings.CurrentProcDataStorage.ItemIsActive(1) Then
                    ProcDataHelpers.StoreDouble(_subgroups(ColorIndex).xbar, _subgroups(ColorIndex).Row, 1, 0)
                End If
                If GlobalSettings.CurrentProcDataStorage.ItemIsActive(2) Then
                    ' Item 2 holds the range when RangeChart is 0 and the standard deviation
                    ' otherwise, matching the choice ComputeLimits makes.
                    If _chartParams.RangeChart = 0 Then
                        ProcDataHelpers.StoreDouble(_subgroups(ColorIndex).Range, _subgroups(ColorIndex).Row, 2, 0)
                    Else
                        ProcDataHelpers.StoreDouble(_subgroups(ColorIndex).SD, _subgroups(ColorIndex).Row, 2, 0)
                    End If
                End If
            Next
        End Sub

        Private Sub SetProcDataStorage()
            ' The array has slots 0 to 2, but only slot 2 gets text; the other two stay Nothing.
            Dim labels(2) As String
            labels(2) = StringTable.ReadString(947005)
            GlobalSettings.CurrentProcDataStorage.InitializeStorage(New Integer() {252, 253}, Nothing, 1, "", "", 254, 255, 256, 257, 258, 259, 260, 261, labels, Nothing, Nothing, PanelObjects, "")
            ' An empty FormError means storage was set up without error; otherwise the message
            ' becomes ReportTitle, which PopulateChartData tests.
            If GlobalSettings.CurrentProcDataStorage.FormError <> "" Then
                ReportTitle = GlobalSettings.CurrentProcDataStorage.FormError
            End If
        End Sub

        Private Sub SetReportTitles()
            HeaderStyle.Ptt.Title = _messages(1)
            HeaderStyle.Ptt.Line1a = _messages(19)
            HeaderStyle.Ptt.Line1b = Label
            If _chartParams.ReportSubTitle > "" Then
                HeaderStyle.Ptt.Line2a = _messages(122)
                HeaderStyle.Ptt.Line2b = _chartParams.ReportSubTitle
            End If
            HeaderStyle.Ptt.Line3a = ""
            HeaderStyle.Ptt.Line3b = ""
        End Sub

        Private Sub ComputeLimits()
            ' With both limit flags at 0 there are no limits to compute, and all subgroup limit
            ' fields keep their current values.
            If _chartParams.PrimaryFlag + _chartParams.SecondaryFlag = 0 Then
                Exit Sub
            End If
            ' The X-chart pair (Contrast, Sharpness) and the range-chart pair (Deviation, Ratio)
            ' start at opposite extremes near the Double range. They are passed to AdjustLimit
            ' with every limit the loop computes.
            Contrast = -1.7E+308
            Sharpness = -Contrast
            Deviation = -1.7E+308
            Ratio = -Deviation
            For DecimalPlaces = 1 To _chartParams.obscount
                If DecimalPlaces Mod 1000 = 0 Then
                    ChartHelpers.PollForCancel()
                    StyleMapper.AppendLine(_panel.RichTextBox_Notes, StringTable.ReadString(570508) & DecimalPlaces)
                End If
                CurrentSubgroup = Math.Abs(_subgroups(DecimalPlaces).Segment)
                ' Subgroups with no observations, or whose segment is 0, get no limits. A negative
                ' Segment uses the same segment as its positive value.
                If _subgroups(DecimalPlaces).Count > 0 And CurrentSubgroup > 0 Then
                    ' This is the sigma of a subgroup mean. Example: CountMatrix 2.0 and Count 4
                    ' give 2.0 / 2 = 1.0. With PrimaryMult 3 and a mean of 10, the limits become
                    ' 13 and 7.
                    Variation = CountMatrix(CurrentSubgroup, ColumnIndex) / Math.Sqrt(_subgroups(DecimalPlaces).Count)
                    If _chartParams.FixedMeanInt = 0 Then
                        _chartParams.Mean(CurrentSubgroup) = Projection(CurrentSubgroup, 1)
                    Else
                        _chartParams.Mean(CurrentSubgroup) = Projection(CurrentSubgroup, 0)
                    End If
                    If _chartParams.PrimaryFlag = 1 Then
                        Phase = _chartParams.PrimaryMult * Variation
                        _subgroups(DecimalPlaces).XPriLimits.Upper = _chartParams.Mean(CurrentSubgroup) + Phase
                        _subgroups(DecimalPlaces).XPriLimits.Lower = _chartParams.Mean(CurrentSubgroup) - Phase
                        SpecialFunctions.AdjustLimit(_subgroups(DecimalPlaces).XPriLimits.Upper, Sharpness, Contrast)
                        SpecialFunctions.AdjustLimit(_subgroups(DecimalPlaces).XPriLimits.Lower, Sharpness, Contrast)
                    End If
                    If _chartParams.SecondaryFlag = 1 Then
                        Phase = _chartParams.SecondaryMult * Variation
                        _subgroups(DecimalPlaces).XSecLimits.Upper = _chartParams.Mean(CurrentSubgroup) + Phase
                        _subgroups(DecimalPlaces).XSecLimits.Lower = _chartParams.Mean(CurrentSubgroup) - Phase
                        SpecialFunctions.AdjustLimit(_subgroups(DecimalPlaces).XSecLimits.Upper, Sharpness, Contrast)
                        SpecialFunctions.AdjustLimit(_subgroups(DecimalPlaces).XSecLimits.Lower, Sharpness, Contrast)
                    End If
                    ' Mean(CurrentSubgroup) is overwritten here with the range or SD chart's
                    ' center. The X-chart limits above must therefore be computed first.
                    If _chartParams.RangeChart = 0 Then
                        _chartParams.Mean(CurrentSubgroup) = Matrix(CurrentSubgroup, ColumnIndex)
                        ' A full-size subgroup uses the stored factor. Any other size gets its
                        ' factor computed for its own Count, so short subgroups get their own
                        ' limit width.
                        If _subgroups(DecimalPlaces).Count = _chartParams.MaxCount Then
                            Variance = _chartParams.MeanFactorD3
                        Else
                            Variance = DistributionFunctions.ApproximateCriticalValue(_subgroups(DecimalPlaces).Count, MeanWeights)
                        End If
                        Variation = Variance * CountMatrix(CurrentSubgroup, ColumnIndex)
                    Else
                        If _subgroups(DecimalPlaces).Count = _chartParams.MaxCount Then
                            CombinedSigma = _chartParams.MeanFactorF1
                        Else
                            ' The SD chart's factor for a non-full subgroup is built in two steps:
                            ' GammaRatioScale, then SqrtOneMinusSquare of that result for the same
                            ' Count.
                            SigmaCombined = DistributionFunctions.GammaRatioScale(_subgroups(DecimalPlaces).Count)
                            CombinedSigma = DistributionFunctions.SqrtOneMinusSquare(_subgroups(DecimalPlaces).Count, SigmaCombined)
                        End If
                        _chartParams.Mean(CurrentSubgroup) = AltCenterMatrix(CurrentSubgroup, ColumnIndex)
                        Variation = CombinedSigma * CountMatrix(CurrentSubgroup, ColumnIndex)
                    End If
                    If _chartParams.PrimaryFlag = 1 Then
                        Phase = _chartParams.PrimaryMult * Variation
                        _subgroups(DecimalPlaces).Rprilimits.Upper = _chartParams.Mean(CurrentSubgroup) + Phase
                        ' A range or SD cannot be negative, so the lower limit is floored at 0
                        ' before it is adjusted. Example: center 2 and Phase 3 give -1, which
                        ' becomes 0.
                        If _chartParams.Mean(CurrentSubgroup) - Phase < 0 Then
                            _subgroups(DecimalPlaces).Rprilimits.Lower = 0
                        Else
                            _subgroups(DecimalPlaces).Rprilimits.Lower = _chartParams.Mean(CurrentSubgroup) - Phase
                        End If
                        SpecialFunctions.AdjustLimit(_subgroups(DecimalPlaces).Rprilimits.Upper, Ratio, Deviation)
                        SpecialFunctions.AdjustLimit(_subgroups(DecimalPlaces).Rprilimits.Lower, Ratio, Deviation)
                    End If
                    If _chartParams.SecondaryFlag = 1 Then
                        Phase = _chartParams.SecondaryMult * Variation
                        _subgroups(DecimalPlaces).RSecLimits.Upper = _chartParams.Mean(CurrentSubgroup) + Phase
                        If _chartParams.Mean(CurrentSubgroup) - Phase < 0 Then
                            _subgroups(DecimalPlaces).RSecLimits.Lower = 0
                        Else
                            _subgroups(DecimalPlaces).RSecLimits.Lower = _chartParams.Mean(CurrentSubgroup) - Phase
                        End If
                        SpecialFunctions.AdjustLimit(_subgroups(DecimalPlaces).RSecLimits.Upper, Ratio, Deviation)
                        SpecialFunctions.AdjustLimit(_subgroups(DecimalPlaces).RSecLimits.Lower, Ratio, Deviation)
                    End If
                End If
            Next
            ' One last poll covers runs that end between two 1000-subgroup checkpoints.
            ChartHelpers.PollForCancel()
        End Sub

        ''' <summary>
        ''' Scans each segment from 1 to BinWidth through all subgroups, so the cost is BinWidth
        ''' times obscount iterations.
        ''' </summary>
        Private Sub CountRunExceptions()
            StyleMapper.AppendLine(_panel.RichTextBox_Notes, _messages(136))
            _chartParams.NumExceptions = 0
            ' With runs off, only bucket 1 is examined; with runs on, buckets 1 to 7 are examined.
            If _chartParams.UseRuns = 0 Then
                Rows = 1
            Else
                Rows = 7
            End If
            For CurrentSubgroup = 1 To BinWidth
                ' The EWMA and moving-average state is reset for each segment, so running
                ' statistics never carry across segments.
                _chartParams.EwmaFirstFlag = 0
                _chartParams.Newma = 0
                _chartParams.NewmaR = 0
                _chartParams.MovingAverageCount = 0
                For DecimalPlaces = 1 To _chartParams.obscount
                    If DecimalPlaces Mod 1000 = 0 Then
                        ChartHelpers.PollForCancel()
                        StyleMapper.AppendLine(_panel.RichTextBox_Notes, StringTable.ReadString(570508) & DecimalPlaces)
                    End If
                    If CurrentSubgroup = Math.Abs(_subgroups(DecimalPlaces).Segment) Then
                        EvaluateRules(CurrentSubgroup, DecimalPlaces, ColumnIndex, _chartParams, Projection, CountMatrix, Matrix, AltCenterMatrix, _subgroups, Buckets, _panel)
                        ' Stops at the first non-zero bucket, so the lowest-numbered rule that
                        ' fired is the one recorded.
                        For PanelIndex = 1 To Rows
                            If Buckets(PanelIndex) <> 0 Then
                                ' ChartType 1 records the rule in Xruns; any other chart type
                                ' records it in Rruns.
                                If _chartParams.ChartType = 1 Then
                                    _subgroups(DecimalPlaces).Xruns = PanelIndex
                                Else
                                    _subgroups(DecimalPlaces).Rruns = PanelIndex
                                End If
                                Exit For
                            End If
                        Next
                        ' Both fields are checked, so a non-zero value already held in the field
                        ' not written on this pass also counts the subgroup as an exception.
                        If _subgroups(DecimalPlaces).Xruns <> 0 Or _subgroups(DecimalPlaces).Rruns <> 0 Then
                            _chartParams.NumExceptions = _chartParams.NumExceptions + 1
                        End If
                    End If
                Next
                ChartHelpers.PollForCancel()
            Next
        End Sub

    End Class
End Namespace
