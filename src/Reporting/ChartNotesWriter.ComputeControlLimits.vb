' Computes per-point control limits for an averages chart and its companion range or
' standard-deviation chart, counts rule exceptions segment by segment, and writes plotted values
' into the active processing-data storage. ComputeControlLimits and CountRunExceptions share
' fields such as _currentIndex, _columnIndex and _parameters.Mean, and read per-segment rows of
' the sigma, center, factor and range tables. PlotPoints first initializes storage through
' RunDataProcessing and stops if that reports an error or the storage is inactive. Each long loop
' over XbarPoints polls for cancellation and appends a progress line to the notes box every 1000
' points.
Namespace Reporting
Partial Friend NotInheritable Class ChartNotesWriter

#Region "PlotPoints"
    Private Sub PlotPoints()

        Call RunDataProcessing()
        ' ErrorMessage is filled by RunDataProcessing from the storage's FormError, so any
        ' nonempty text stops before anything is stored.
        If ErrorMessage <> "" Then Exit Sub
        If Not GlobalSettings.CurrentProcDataStorage.Active Then Exit Sub

        StyleMapper.AppendLine(_panel.RichTextBox_Notes, _footerLines(49))

        ' The loop counter is the field _titleFontSize itself, so after the loop it holds obscount
        ' + 1.
        For _titleFontSize = 1 To _parameters.obscount

            ' At points 1000, 2000 and so on, the loop checks for cancellation and reports the
            ' current count.
            If _titleFontSize Mod 1000 = 0 Then

                Call ChartHelpers.PollForCancel()
                StyleMapper.AppendLine(_panel.RichTextBox_Notes, StringTable.ReadString(1019038) & _titleFontSize)

            End If

            ' Storage item 1 receives the point's average and item 2 its spread value, each
            ' written at the point's own Row.
            If GlobalSettings.CurrentProcDataStorage.ItemIsActive(1) Then
                ProcDataHelpers.StoreDouble(XbarPoints(_titleFontSize).xbar, XbarPoints(_titleFontSize).Row, 1, 0)
            End If

            If GlobalSettings.CurrentProcDataStorage.ItemIsActive(2) Then
                ' When RangeChart is 0, the spread stored is the range; any other value stores the
                ' standard deviation.
                If _parameters.RangeChart = 0 Then
                    ProcDataHelpers.StoreDouble(XbarPoints(_titleFontSize).Range, XbarPoints(_titleFontSize).Row, 2, 0)
                Else
                    ProcDataHelpers.StoreDouble(XbarPoints(_titleFontSize).SD, XbarPoints(_titleFontSize).Row, 2, 0)
                End If
            End If

        Next

    End Sub
#End Region

#Region "RunDataProcessing"
    Private Sub RunDataProcessing()

        GlobalSettings.CurrentProcDataStorage.InitializeStorage(New Integer() {252, 253}, Nothing, 1, "", "", 254, 255, 256, 257, 258, 259, 260, 261, Nothing, Nothing, Nothing, PanelObjects, "")
        If GlobalSettings.CurrentProcDataStorage.FormError <> "" Then
            ErrorMessage = GlobalSettings.CurrentProcDataStorage.FormError
        End If

    End Sub
#End Region

#Region "FillHeaderInfo"
    Private Sub FillHeaderInfo()

        _cursor.Ptt.Title = _footerLines(1)
        _cursor.Ptt.Line1a = _footerLines(19)
        _cursor.Ptt.Line1b = _auxiliaryNote
        ' The subtitle pair is set only for a nonempty ReportSubTitle; otherwise Line2a and Line2b
        ' keep whatever they held, while the Line3 pair is always cleared.
        If _parameters.ReportSubTitle > "" Then
            _cursor.Ptt.Line2a = _footerLines(122)
            _cursor.Ptt.Line2b = _parameters.ReportSubTitle
        End If
        _cursor.Ptt.Line3a = ""
        _cursor.Ptt.Line3b = ""

    End Sub
#End Region

#Region "ComputeControlLimits"
    Private Sub ComputeControlLimits()

        ' With both flags 0 no limits are computed. Later steps test each flag for exactly 1, so
        ' other values pass this check but produce nothing.
        If _parameters.PrimaryFlag + _parameters.SecondaryFlag = 0 Then Exit Sub

        ' Sentinels near the ends of the Double range: the averages limits go through AdjustLimit
        ' with _lowerExtreme and _objectWeight, and the spread limits with _gridScaleY and
        ' _gridScaleX.
        _objectWeight = -1.7E+308
        _lowerExtreme = -_objectWeight
        _gridScaleX = -1.7E+308
        _gridScaleY = -_gridScaleX

        For CurrentIndex = 1 To _parameters.obscount

            If CurrentIndex Mod 1000 = 0 Then

                Call ChartHelpers.PollForCancel()
                StyleMapper.AppendLine(_panel.RichTextBox_Notes, StringTable.ReadString(570508) & CurrentIndex)

            End If

            ' The sign of Segment is ignored when picking a table row. Points with Count 0 or
            ' segment 0 are skipped and keep their earlier limits.
            _currentIndex = Math.Abs(XbarPoints(CurrentIndex).Segment)
            If XbarPoints(CurrentIndex).Count > 0 And _currentIndex > 0 Then

                ' Standard error is the segment sigma divided by the square root of the subgroup
                ' size. For example, sigma 2 and Count 4 give 1, so with PrimaryMult 3 the limits
                ' are the mean plus or minus 3.
                _standardError = _sigmaTable(_currentIndex, _columnIndex) / Math.Sqrt(XbarPoints(CurrentIndex).Count)
                ' The averages center comes from column 1 of _centerValues when FixedMeanInt is 0,
                ' otherwise from column 0. Mean for this segment is overwritten again below with
                ' the spread-chart center.
                If _parameters.FixedMeanInt = 0 Then
                    _parameters.Mean(_currentIndex) = _centerValues(_currentIndex, 1)
                Else
                    _parameters.Mean(_currentIndex) = _centerValues(_currentIndex, 0)
                End If

                If _parameters.PrimaryFlag = 1 Then

                    _limitWidth = _parameters.PrimaryMult * _standardError
                    XbarPoints(CurrentIndex).XPriLimits.Upper = _parameters.Mean(_currentIndex) + _limitWidth
                    XbarPoints(CurrentIndex).XPriLimits.Lower = _parameters.Mean(_currentIndex) - _limitWidth
                    SpecialFunctions.AdjustLimit(XbarPoints(CurrentIndex).XPriLimits.Upper, _lowerExtreme, _objectWeight)
                    SpecialFunctions.AdjustLimit(XbarPoints(CurrentIndex).XPriLimits.Lower, _lowerExtreme, _objectWeight)

                End If

                If _parameters.SecondaryFlag = 1 Then

                    _limitWidth = _parameters.SecondaryMult * _standardError
                    XbarPoints(CurrentIndex).XSecLimits.Upper = _parameters.Mean(_currentIndex) + _limitWidth
                    XbarPoints(CurrentIndex).XSecLimits.Lower = _parameters.Mean(_currentIndex) - _limitWidth
                    SpecialFunctions.AdjustLimit(XbarPoints(CurrentIndex).XSecLimits.Upper, _lowerExtreme, _objectWeight)
                    SpecialFunctions.AdjustLimit(XbarPoints(CurrentIndex).XSecLimits.Lower, _lowerExtreme, _objectWeight)

                End If


                ' For a range chart, the center comes from _factorMatrix. The width factor is
                ' MeanFactorD3 for a full-size subgroup and otherwise an approximation from Count
                ' and _coordinatesY. The standard-deviation branch derives its factor from
                ' GammaRatioScale and SqrtOneMinusSquare instead.
                If _parameters.RangeChart = 0 Then
                    _parameters.Mean(_currentIndex) = _factorMatrix(_currentIndex, _columnIndex)
                    If XbarPoints(CurrentIndex).Count = _parameters.MaxCount Then
                        _curveSmooth = _parameters.MeanFactorD3
                    Else
                        _curveSmooth = DistributionFunctions.ApproximateCriticalValue(XbarPoints(CurrentIndex).Count, _coordinatesY)
                    End If
                    _standardError = _curveSmooth * _sigmaTable(_currentIndex, _columnIndex)
                Else
                    If XbarPoints(CurrentIndex).Count = _parameters.MaxCount Then
                        _combinedSigmaB = _parameters.MeanFactorF1
                    Else
                        _combinedSpreadA = DistributionFunctions.GammaRatioScale(XbarPoints(CurrentIndex).Count)
                        _combinedSigmaB = DistributionFunctions.SqrtOneMinusSquare(XbarPoints(CurrentIndex).Count, _combinedSpreadA)
                    End If
                    _parameters.Mean(_currentIndex) = _rangeValues(_currentIndex, _columnIndex)
                    _standardError = _combinedSigmaB * _sigmaTable(_currentIndex, _columnIndex)
                End If

                If _parameters.PrimaryFlag = 1 Then

                    _limitWidth = _parameters.PrimaryMult * _standardError
                    XbarPoints(CurrentIndex).Rprilimits.Upper = _parameters.Mean(_currentIndex) + _limitWidth
                    ' Spread limits cannot go negative. For example, a center of 1.5 with width 2
                    ' gives a lower limit of 0 rather than -0.5.
                    If _parameters.Mean(_currentIndex) - _limitWidth < 0.0 Then
                        XbarPoints(CurrentIndex).Rprilimits.Lower = 0.0
                    Else
                        XbarPoints(CurrentIndex).Rprilimits.Lower = _parameters.Mean(_currentIndex) - _limitWidth
                    End If
                    SpecialFunctions.AdjustLimit(XbarPoints(CurrentIndex).Rprilimits.Upper, _gridScaleY, _gridScaleX)
                    SpecialFunctions.AdjustLimit(XbarPoints(CurrentIndex).Rprilimits.Lower, _gridScaleY, _gridScaleX)

                End If

                If _parameters.SecondaryFlag = 1 Then

                    _limitWidth = _parameters.SecondaryMult * _standardError
                    XbarPoints(CurrentIndex).RSecLimits.Upper = _parameters.Mean(_currentIndex) + _limitWidth
                    If _parameters.Mean(_currentIndex) - _limitWidth < 0.0 Then
                        XbarPoints(CurrentIndex).RSecLimits.Lower = 0.0
                    Else
                        XbarPoints(CurrentIndex).RSecLimits.Lower = _parameters.Mean(_currentIndex) - _limitWidth
                    End If
                    SpecialFunctions.AdjustLimit(XbarPoints(CurrentIndex).RSecLimits.Upper, _gridScaleY, _gridScaleX)
                    SpecialFunctions.AdjustLimit(XbarPoints(CurrentIndex).RSecLimits.Lower, _gridScaleY, _gridScaleX)

                End If

            End If

        Next

        ' A final cancellation check covers point counts that are not a multiple of 1000.
        Call ChartHelpers.PollForCancel()

    End Sub
#End Region

    ''' <summary>
    ''' Resets the exception total, then for each segment from 1 to _groupCount scans every point
    ''' and runs EvaluateRules on those whose absolute Segment matches. It records the first rule
    ''' slot that EvaluateRules flags in _scatterRanks.
    ''' </summary>
    Private Sub CountRunExceptions()

        StyleMapper.AppendLine(_panel.RichTextBox_Notes, _footerLines(136))

        _parameters.NumExceptions = 0

        ' With UseRuns 0 only rule slot 1 is examined; otherwise slots 1 through 7 are.
        If _parameters.UseRuns = 0 Then

            _rulerIndex = 1

        Else

            _rulerIndex = 7

        End If

        For _currentIndex = 1 To _groupCount

            ' The running-average state is zeroed per segment, so EvaluateRules starts each
            ' segment fresh rather than carrying values over from the previous one.
            _parameters.EwmaFirstFlag = 0
            _parameters.Newma = 0
            _parameters.NewmaR = 0
            _parameters.MovingAverageCount = 0

            For CurrentIndex = 1 To _parameters.obscount

                If CurrentIndex Mod 1000 = 0 Then

                    Call ChartHelpers.PollForCancel()
                    StyleMapper.AppendLine(_panel.RichTextBox_Notes, StringTable.ReadString(570508) & CurrentIndex)

                End If

                If _currentIndex = Math.Abs(XbarPoints(CurrentIndex).Segment) Then
                    Call EvaluateRules(_currentIndex, CurrentIndex, _columnIndex, _parameters, _centerValues, _sigmaTable, _factorMatrix, _rangeValues, XbarPoints, _scatterRanks, _panel)
                    ' The lowest flagged slot wins. It goes to Xruns when ChartType is 1 and to
                    ' Rruns otherwise; for example, slots 3 and 5 both set yields 3.
                    For _highlightIndex = 1 To _rulerIndex 'See if each run length is exceeded
                        If _scatterRanks(_highlightIndex) <> 0 Then
                            If _parameters.ChartType = 1 Then
                                XbarPoints(CurrentIndex).Xruns = _highlightIndex
                                Exit For
                            Else
                                XbarPoints(CurrentIndex).Rruns = _highlightIndex
                                Exit For
                            End If
                        End If
                    Next

                    ' Xruns and Rruns are not cleared in this method, so a value already present
                    ' on the point also adds to NumExceptions.
                    If XbarPoints(CurrentIndex).Xruns <> 0 Or XbarPoints(CurrentIndex).Rruns <> 0 Then _parameters.NumExceptions += 1
                End If
            Next

            Call ChartHelpers.PollForCancel()
        Next

    End Sub
End Class
End Namespace
