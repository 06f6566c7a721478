' Turns per-subgroup segment results into report output: CUSUM sums, a plotted EWMA range chart,
' stored subgroup means and report titles. ComputeCusum fills Cusum.Upper and Cusum.Lower for each
' entry of _segments. PlotSubgroups reads each segment's EwmaRbar, limits and center into plot
' series and hands them to ChartPresets.EditQcPlot. ReportXbarValues first calls RunDataProcedure
' to set up procedure data storage, then writes each xbar to it. Failures are recorded in the
' shared _errorMessage rather than raised.
Namespace Reporting
Partial Friend NotInheritable Class ControlChartBuilder3


    Private Sub PlotSubgroups()
        'a unique QCPlotDataTypes() is defined for each plot  type

        If _chartParams.obscount < 1 Then Exit Sub

        Try
            ' Ten series are allocated, but only indexes 1 (points), 2 (center) and 4 (limits) are
            ' filled below.
            Dim QCPlotData(9) As ChartPresets.QCPlotLineDataType
            For ic = 0 To 9
                QCPlotData(ic).InitializeGroups(1)
            Next

            Dim ColorIndex As Integer = 84
            Dim GrayscaleIndex As Integer = 85

            '   load data
            For _segmentIndex2 = 1 To _chartParams.obscount

                'set data sources
                If _chartParams.PrimaryFlag = 0 Then
                    ' The two -1.7E+308 arguments match the value ComputeCusum uses for empty
                    ' subgroups.
                    Call ChartPresets.AddDataPointWithLabels(_segmentIndex2, _segments(_segmentIndex2).EwmaRbar, -1.7E+308, -1.7E+308, True, QCPlotData(1).Groups(1), _segments(_segmentIndex2).Rruns, _categoryLabels(_segmentIndex2), _rowLabels(_segmentIndex2))
                Else
                    ' Here a point is flagged only when it falls outside its own segment's limits;
                    ' in the branch above every point is flagged.
                    Call ChartPresets.AddDataPointWithLabels(_segmentIndex2, _segments(_segmentIndex2).EwmaRbar, -1.7E+308, -1.7E+308, (_segments(_segmentIndex2).EwmaRbar > _segments(_segmentIndex2).ErLimits.Upper Or _segments(_segmentIndex2).EwmaRbar < _segments(_segmentIndex2).ErLimits.Lower), QCPlotData(1).Groups(1), _segments(_segmentIndex2).Rruns, _categoryLabels(_segmentIndex2), _rowLabels(_segmentIndex2))
                End If

                If _chartParams.PrimaryFlag <> 0 Then
                    ' Limit series are added only in this mode, because only here does each
                    ' segment carry its own ErLimits.
                    Call ChartPresets.AddDataPoint(_segmentIndex2, _segments(_segmentIndex2).ErLimits.Lower, _segments(_segmentIndex2).ErLimits.Upper, QCPlotData(4).Groups(1))
                End If

                ' The center comes from rcenter at the absolute segment number, so segments
                ' sharing a number in either sign share one center.
                Call ChartPresets.AddDataPoint(_segmentIndex2, _chartParams.rcenter(Math.Abs(_segments(_segmentIndex2).Segment)), QCPlotData(2).Groups(1)) 'include individual segments
            Next _segmentIndex2

            Dim qplotla As LegendStructures.LabelSubstitutesType
            If _chartParams.RangeChart = 0 Then
                qplotla.LabelY = StringTable.ReadString(327591)
            Else
                qplotla.LabelY = StringTable.ReadString(1018950)
            End If
            If _chartParams.LabelVar > 0 Then
                qplotla.LabelX = _labelTexts(_columnWidth)
            Else
                qplotla.LabelX = StringTable.ReadString(85120)
            End If
            ' The title is the chosen Y-axis label followed by a fixed suffix string.
            qplotla.LabelT = qplotla.LabelY + StringTable.ReadString(233900)
            qplotla.GroupLabel = StringTable.ReadString(24508)

            qplotla.LoadVariableInfo(_chartParams.LabelVar, 0, 0)

            Dim plotKind As ChartPresets.ChartKind = ChartPresets.ChartKind.RunRuleFive
            Call ChartPresets.EditQcPlot(plotKind, _chartParams.obscount, QCPlotData, qplotla, ColorIndex, GrayscaleIndex, _orderIndexes(_fitIndex), _axisLabels, _iterationLimit, _footerText, _panelObjects, _panel, 0)
        Catch ex As Exception
            ' Any failure while building or editing the plot is reported only through
            ' _errorMessage, and the plot is abandoned.
            _errorMessage = StringTable.ReadString(1018971)
        End Try


    End Sub

    Private Sub ComputeCusum()
        ' H and -H are passed to AdjustLimit as the pair of bounds for every CUSUM value below.
        _targetValue = _chartParams.CusumH
        _sigmaValue = -_chartParams.CusumH

        For _segmentIndex = 1 To _degreesOfFreedom
            Dim FirstTime As Integer = 1
            ' Skipping segments whose sigma is not positive avoids dividing by zero when
            ' standardizing.
            If _chartParams.showCusum = 1 And _chartParams.XSigma(_segmentIndex) > 0 Then
                With _panel
                    StyleMapper.AppendLine(.RichTextBox_Notes, _messages(120))
                End With
                _trendSlope = 0.0
                _trendIntercept = 0.0
                For _segmentIndex2 = 1 To _chartParams.obscount
                    ' Every 1000 subgroups the run checks for cancellation and writes a progress
                    ' line.
                    If _segmentIndex2 Mod 1000 = 0 Then
                        ChartHelpers.PollForCancel()
                        StyleMapper.AppendLine(_panel.RichTextBox_Notes, StringTable.ReadString(570508) & _segmentIndex2)
                    End If
                    ' Subgroups are matched on the absolute segment number, so both signs of a
                    ' segment feed one CUSUM.
                    If Math.Abs(_segments(_segmentIndex2).Segment) = _segmentIndex Then
                        If _segments(_segmentIndex2).Count = 0 Then
                            ' An empty subgroup gets this value on both sides and leaves the
                            ' running sums unchanged.
                            _segments(_segmentIndex2).Cusum.Upper = -1.7E+308
                            _segments(_segmentIndex2).Cusum.Lower = -1.7E+308

                        Else
                            'Segment different from last Segment

                            If FirstTime = 1 Then
                                If _chartParams.CuSumStart <> 0 Then
                                    ' With CuSumStart set, both sums start at H/2 instead of 0.
                                    ' For H = 5 each begins at 2.5.
                                    _trendSlope = _chartParams.CusumH / 2
                                    _trendIntercept = _chartParams.CusumH / 2
                                End If
                                FirstTime = 0
                            End If
                            ' Standardized mean. For xbar 12, center 10 and sigma 2 the value is
                            ' 1.
                            _penaltyValue = (_segments(_segmentIndex2).xbar - _chartParams.XCenter(_segmentIndex)) / _chartParams.XSigma(_segmentIndex)
                            ' The upper sum grows by z minus K. With z = 1 and K = 0.5 it rises by
                            ' 0.5, and the lower sum below falls by 1.5 (-1 - 0.5).
                            _trendSlope = SpecialFunctions.Add(0.0, (_penaltyValue - _chartParams.CuSumK) + _trendSlope)
                            _trendIntercept = SpecialFunctions.Add(0.0, (-_penaltyValue - _chartParams.CuSumK) + _trendIntercept)
                            _segments(_segmentIndex2).Cusum.Upper = _trendSlope
                            ' The lower sum is stored negated, so it plots below zero.
                            _segments(_segmentIndex2).Cusum.Lower = -_trendIntercept
                            ' AdjustLimit receives the current sums together with the -H and H
                            ' bounds.
                            SpecialFunctions.AdjustLimit(_trendSlope, _sigmaValue, _targetValue)
                            SpecialFunctions.AdjustLimit(-_trendIntercept, _sigmaValue, _targetValue)



                            ' The values are stored before this check, so a point that crosses H
                            ' is still shown at its crossing value. Afterwards the sum restarts at
                            ' 0 or at H/2, and any other CuSumRestart value leaves it running.
                            If _trendSlope > _chartParams.CusumH Then
                                If _chartParams.CuSumRestart = 0 Then
                                    _trendSlope = 0.0
                                ElseIf _chartParams.CuSumRestart = 1 Then
                                    _trendSlope = _chartParams.CusumH / 2
                                End If
                            End If
                            If _trendIntercept > _chartParams.CusumH Then
                                If _chartParams.CuSumRestart = 0 Then
                                    _trendIntercept = 0.0
                                ElseIf _chartParams.CuSumRestart = 1 Then
                                    _trendIntercept = _chartParams.CusumH / 2
                                End If
                            End If
                        End If
                    End If
                Next _segmentIndex2
                ChartHelpers.PollForCancel()
            End If
        Next _segmentIndex
    End Sub

    Private Sub ReportXbarValues()
        Call RunDataProcedure()
        ' A storage setup error stops the step before anything is written.
        If _errorMessage <> "" Then Exit Sub


        ' When procedure data storage is inactive, nothing is stored and no message is shown.
        If GlobalSettings.CurrentProcDataStorage.Active = False Then
            Exit Sub
        End If
        With _panel
            StyleMapper.AppendLine(.RichTextBox_Notes, _messages(49))
        End With

        For _iterationCount = 1 To _chartParams.obscount
            If _iterationCount Mod 1000 = 0 Then
                ChartHelpers.PollForCancel()
                StyleMapper.AppendLine(_panel.RichTextBox_Notes, StringTable.ReadString(1019038) & _iterationCount)
            End If

            ' Each mean goes to the subgroup's original row in column 1.
            ProcDataHelpers.StoreDouble(_segments(_iterationCount).xbar, _segments(_iterationCount).Row, 1, 0)

        Next _iterationCount

    End Sub
    Private Sub RunDataProcedure()

        ' The numeric arguments are used as given. A non-empty FormError afterwards becomes
        ' _errorMessage, and ReportXbarValues checks that.
        GlobalSettings.CurrentProcDataStorage.InitializeStorage({253}, Nothing, 1, "", "", 254, 255, 256, 257, 258, 259, 260, 261, Nothing, Nothing, Nothing, _panelObjects, "")
        If GlobalSettings.CurrentProcDataStorage.FormError <> "" Then
            _errorMessage = GlobalSettings.CurrentProcDataStorage.FormError
        End If

    End Sub

    Private Sub SetTitleLines()
        _heterogeneityKind.Ptt.Title = _messages(1)
        _heterogeneityKind.Ptt.Line1a = _messages(19)
        _heterogeneityKind.Ptt.Line1b = _formulaText
        ' The subtitle lines are set only for a non-empty subtitle. Otherwise they keep any
        ' earlier value.
        If _chartParams.ReportSubTitle > "" Then
            _heterogeneityKind.Ptt.Line2a = _messages(122)
            _heterogeneityKind.Ptt.Line2b = _chartParams.ReportSubTitle
        End If
        _heterogeneityKind.Ptt.Line3a = ""
        _heterogeneityKind.Ptt.Line3b = ""

    End Sub


End Class
End Namespace
