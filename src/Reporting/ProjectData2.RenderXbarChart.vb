Namespace Reporting
Partial Friend NotInheritable Class ProjectData2

#Region " Variables "
#End Region

    '================================================================
    'Sub RenderXbarChart()
    'Builds the plot data and draws the chart
    '================================================================
    Private Sub RenderXbarChart()
        Dim a_mtb As LegendStructures.LabelSubstitutesType, plotLines() As ChartPresets.QCPlotLineDataType

        ' With no subgroups there is nothing to plot, and the plot lines are never built.
        If _parameters.obscount < 1 Then Exit Sub

        Try
            ReDim plotLines(9)

            For I As Integer = 0 To 9
                plotLines(I).InitializeGroups(1)
            Next

            Dim a_ob_plot As Integer = 72
            Dim a_xbar_plot As Integer = 73
            For _pointIndex = 1 To _parameters.obscount
                For J As Integer = 1 To _subgroupResults(_pointIndex).NumRawData
                    ChartPresets.AddDataPoint(_pointIndex, _subgroupResults(_pointIndex).RawData(J), plotLines(0).Groups(1))
                Next

                'Subgroup means
                If _parameters.PrimaryFlag = 0 Then
                    ' -1.7E+308 marks a missing value here and in the spec points below.
                    ChartPresets.AddDataPointWithLabels(_pointIndex, _subgroupResults(_pointIndex).MA, -1.7E+308, -1.7E+308, True, plotLines(1).Groups(1), _subgroupResults(_pointIndex).Xruns, _seriesNames(_pointIndex), _columnLabels(_pointIndex))
                Else
                    ' The test is strict, so a mean equal to a limit counts as inside. It reads
                    ' MaLimits, not the XPriLimits set in ComputeLimits.
                    Dim outOfLimits As Boolean = (_subgroupResults(_pointIndex).MA > _subgroupResults(_pointIndex).MaLimits.Upper) Or (_subgroupResults(_pointIndex).MA < _subgroupResults(_pointIndex).MaLimits.Lower)

                    ChartPresets.AddDataPointWithLabels(_pointIndex, _subgroupResults(_pointIndex).MA, -1.7E+308, -1.7E+308, outOfLimits, plotLines(1).Groups(1), _subgroupResults(_pointIndex).Xruns, _seriesNames(_pointIndex), _columnLabels(_pointIndex))
                End If

                'check for mean control limits
                If _parameters.PrimaryFlag <> 0 Then
                    'Primary limits
                    'mean lcl
                    ChartPresets.AddDataPoint(_pointIndex, _subgroupResults(_pointIndex).MaLimits.Lower, _subgroupResults(_pointIndex).MaLimits.Upper, plotLines(4).Groups(1))
                End If

                'xcenter
                ChartPresets.AddDataPoint(_pointIndex, _parameters.XCenter(Math.Abs(_subgroupResults(_pointIndex).Segment)), plotLines(2).Groups(1))
            Next

            ' Index 0 is unused; 1 is the target, 2 the lower spec and 3 the upper spec.
            Dim arr_spec(3) As Double
            arr_spec(1) = If(_parameters.TargetFlag <> 0, _parameters.Target, -1.7E+308)
            arr_spec(2) = If(_parameters.LowerSpecFlag <> 0, _parameters.LowerSpec, -1.7E+308)
            arr_spec(3) = If(_parameters.UpperSpecFlag <> 0, _parameters.UpperSpec, -1.7E+308)

            ' One point at the first subgroup and one at the last make the spec lines span the
            ' chart. With one subgroup both points share x = 1.
            ChartPresets.AddDataPoint(1, arr_spec(1), arr_spec(2), arr_spec(3), False, plotLines(9).Groups(1), 0, "")
            ChartPresets.AddDataPoint(_parameters.obscount, arr_spec(1), arr_spec(2), arr_spec(3), False, plotLines(9).Groups(1), 0, "")

            'set up LabelSubstitute structure
            a_mtb.LabelY = StringTable.ReadString(906094)
            ' A label variable gives the x-axis title from _labelNames(_labelIndex).
            If _parameters.LabelVar > 0 Then
                'title for x-axis (label variable)
                a_mtb.LabelX = _labelNames(_labelIndex)
            Else
                a_mtb.LabelX = StringTable.ReadString(85120)
            End If
            a_mtb.LabelT = a_mtb.LabelY & StringTable.ReadString(233900)
            a_mtb.GroupLabel = StringTable.ReadString(24508)

            a_mtb.LoadVariableInfo(_parameters.LabelVar, _parameters.RespVar, 0)
            ChartPresets.EditQcPlot(ChartPresets.ChartKind.RunRuleTwo, _parameters.obscount, plotLines, a_mtb, a_ob_plot, a_xbar_plot, _resultIndices(_currentPass), _labelsA, _resultCount, _sourceName, _panelObjects, _panelForm, 0)
        Catch ex As Exception
            ' Any failure while building or drawing is replaced by one stored message, and the
            ' exception detail is dropped.
            _errorText = StringTable.ReadString(1204438)
        End Try
    End Sub

    '================================================================
    'Sub WriteSubgroupRows()
    'Sets up storage and saves the mean of each subgroup
    '================================================================
    Private Sub WriteSubgroupRows()
        ' Storage must be set up before any mean is stored, and a setup error stops the write
        ' below.
        RunProcedure()
        ' _errorText is not cleared here, so a message left by an earlier step also stops the
        ' write.
        If _errorText <> "" Then Exit Sub

        If GlobalSettings.CurrentProcDataStorage.Active = True Then
            StyleMapper.AppendLine(_panelForm.RichTextBox_Notes, _captions(49))
            For _legendIndex = 1 To _parameters.obscount
                ' Every 1000 subgroups, check for cancel and report progress.
                If _legendIndex Mod 1000 = 0 Then
                    ChartHelpers.PollForCancel()
                    StyleMapper.AppendLine(_panelForm.RichTextBox_Notes, StringTable.ReadString(1019038) & CStr(_legendIndex))
                End If
                'Saves the mean of each subgroup
                ProcDataHelpers.StoreDouble(_subgroupResults(_legendIndex).xbar, _subgroupResults(_legendIndex).Row, 1, 0)
            Next
        End If

    End Sub

    '================================================================
    'Sub RunProcedure()
    'Sets up storage for the saved columns
    '================================================================
    Private Sub RunProcedure()
        GlobalSettings.CurrentProcDataStorage.InitializeStorage({252}, Nothing,
                1, "", "", 254, 255, 256, 257, 258, 259, 260, 261, Nothing, Nothing, Nothing, _panelObjects, "")

        ' Storage setup errors reach the caller only through _errorText.
        If GlobalSettings.CurrentProcDataStorage.FormError <> "" Then
            _errorText = GlobalSettings.CurrentProcDataStorage.FormError
        End If
    End Sub

#Region " Shewhart Xbar-R/Xbar-s Chart Assumptions "
    '================================================================
    'Sub SetTitleBlock()
    'Assigns titles for TXT object
    '================================================================
    Private Sub SetTitleBlock()
        _docState.Ptt.Title = _captions(1)
        _docState.Ptt.Line1a = _captions(19)
        _docState.Ptt.Line1b = _commentText
        ' The second title line is set only when a subtitle is given. Otherwise Line2a and Line2b
        ' keep whatever they held before.
        If _parameters.ReportSubTitle > "" Then
            _docState.Ptt.Line2a = _captions(122)
            _docState.Ptt.Line2b = _parameters.ReportSubTitle
        End If

        _docState.Ptt.Line3a = ""
        _docState.Ptt.Line3b = ""
    End Sub

    '================================================================
    'Sub ComputeLimits()
    'Computes Upper and Lower limits for R or S and X Chart
    '================================================================
    Private Sub ComputeLimits()
        ' With neither limit type requested, every subgroup keeps the limits it already had.
        If (_parameters.PrimaryFlag + _parameters.SecondaryFlag) = 0 Then Exit Sub
        ' These pairs are reset once per call, not per subgroup. X limits use _biasB/_biasA and
        ' R/S limits use _betaCoeff/_alphaCoeff.
        _biasA = -1.7E+308
        _biasB = -_biasA
        _alphaCoeff = -1.7E+308
        _betaCoeff = -_alphaCoeff

        For _pointIndex = 1 To _parameters.obscount
            If _pointIndex Mod 1000 = 0 Then ChartHelpers.PollForCancel() : StyleMapper.AppendLine(_panelForm.RichTextBox_Notes, StringTable.ReadString(570508) & CStr(_pointIndex))

            ' The sign of Segment is ignored, so a negative segment uses the same column as its
            ' positive value.
            _chartColumn = Math.Abs(_subgroupResults(_pointIndex).Segment)

            ' Empty subgroups and segment 0 get no limits, which also keeps the square root below
            ' from dividing by zero.
            If _subgroupResults(_pointIndex).Count > 0 And _chartColumn > 0 Then
                ' Standard error of the mean, e.g. band 2.0 with Count 4 gives 2.0 / 2 = 1.0.
                ' PrimaryMult 3 then puts the limits at mean ± 3.0.
                _cutoffValue = _bandMatrix(_chartColumn, _chartKind) / Math.Sqrt(_subgroupResults(_pointIndex).Count)

                ' FixedMeanInt 0 takes center column 1; any other value takes column 0.
                If _parameters.FixedMeanInt = 0 Then
                    ' Mean(_chartColumn) is shared by every subgroup in the segment. It is
                    ' overwritten below with the R or S center, so the X limits must be computed
                    ' before that happens.
                    _parameters.Mean(_chartColumn) = _centerTable(_chartColumn, 1)
                Else
                    _parameters.Mean(_chartColumn) = _centerTable(_chartColumn, 0)
                End If
                'Primary Control Limits
                If _parameters.PrimaryFlag = 1 Then
                    'Set UCL = primary multiplier X standard error of mean
                    _heightD = _parameters.PrimaryMult * _cutoffValue
                    ' The flag must equal exactly 1. Other nonzero values pass the check above but
                    ' compute nothing.
                    _subgroupResults(_pointIndex).XPriLimits.Upper = _parameters.Mean(_chartColumn) +
                            _heightD
                    _subgroupResults(_pointIndex).XPriLimits.Lower = _parameters.Mean(_chartColumn) -
                            _heightD

                    'Round the limits to nominal digits
                    SpecialFunctions.AdjustLimit(_subgroupResults(_pointIndex).XPriLimits.Upper, _biasB, _biasA)
                    SpecialFunctions.AdjustLimit(_subgroupResults(_pointIndex).XPriLimits.Lower, _biasB, _biasA)
                End If
                'Secondary Control Limits
                If _parameters.SecondaryFlag = 1 Then
                    'Set UCL = Secondary multiplier X std error of mean
                    _heightD = _parameters.SecondaryMult * _cutoffValue
                    _subgroupResults(_pointIndex).XSecLimits.Upper = _parameters.Mean(_chartColumn) +
                            _heightD
                    _subgroupResults(_pointIndex).XSecLimits.Lower = _parameters.Mean(_chartColumn) -
                            _heightD

                    'Round the limits to nominal digits
                    SpecialFunctions.AdjustLimit(_subgroupResults(_pointIndex).XSecLimits.Upper, _biasB, _biasA)
                    SpecialFunctions.AdjustLimit(_subgroupResults(_pointIndex).XSecLimits.Lower, _biasB, _biasA)
                End If

                ' RangeChart 0 selects the R chart and any other value the S chart.
                If _parameters.RangeChart = 0 Then 'R chart 
                    'Set mean R equal to MS precomputed d2, d3 value
                    _parameters.Mean(_chartColumn) = _centerValues(_chartColumn,
                            _chartKind)
                    'Calculate d3/d2 from formulae instead of using the predefined values.
                    'If children have more observations than the parent then the pre-ordained values for d2 and d3
                    'are not enough to estimate R since these value have not been computed for the specific subgroup size
                    'The strategy is to us it for all children and estimate d3, d2 when they do not match the parent size.
                    If _subgroupResults(_pointIndex).Count = _parameters.MaxCount Then
                        'For maximum subgroup size all boxes are the same size as the largest
                        _d3Constant = _parameters.MeanFactorD3
                    Else
                        'For subgroups less than the maximum subgroup size use ORIGINAL formulas to estimate.
                        _d3Constant = DistributionFunctions.ApproximateCriticalValue(_subgroupResults(_pointIndex).Count,
                                     _divisorTable)
                    End If
                    ' R-chart spread, e.g. factor 0.8 with band 2.5 gives 2.0, so a multiplier of
                    ' 3 gives ±6.0 around the center.
                    _cutoffValue = _d3Constant * _bandMatrix(_chartColumn, _chartKind)
                Else  ' S chart
                    'Set mean S Equal to MS precomputed c4 values
                    If _subgroupResults(_pointIndex).Count = _parameters.MaxCount Then
                        'For maximum subgroup size all boxes are the same size as the largest
                        _f1Constant = _parameters.MeanFactorF1
                    Else
                        'For subgroups less than the maximum subgroup size use ORIGINAL formulas to estimate.
                        _bottomThickness = DistributionFunctions.GammaRatioScale(_subgroupResults(_pointIndex).Count)
                        ' Only subgroups smaller or larger than MaxCount compute the factor from
                        ' their own Count. Full-size subgroups use the stored MeanFactorF1.
                        _f1Constant = DistributionFunctions.SqrtOneMinusSquare(_subgroupResults(_pointIndex).Count, _bottomThickness)
                    End If
                    ' The S center comes from _influenceMatrix, while the R center comes from
                    ' _centerValues.
                    _parameters.Mean(_chartColumn) = _influenceMatrix(_chartColumn, _chartKind)
                    _cutoffValue = _f1Constant * _bandMatrix(_chartColumn, _chartKind)
                End If

                'Primary Control Limits
                If _parameters.PrimaryFlag = 1 Then
                    _heightD = _parameters.PrimaryMult * _cutoffValue
                    'Set UCL = Mean sigma plus 3 standard error of sigma
                    _subgroupResults(_pointIndex).Rprilimits.Upper = _parameters.Mean(_chartColumn) +
                            _heightD
                    'Set LCL = Mean sigma minus 3 standard error of sigma
                    If _parameters.Mean(_chartColumn) - _heightD < 0 Then
                        ' A range or standard deviation cannot be negative, so the lower limit is
                        ' clamped. For example, center 2.0 with half-width 6.0 gives -4.0, which
                        ' becomes 0. The upper limit is never clamped.
                        _subgroupResults(_pointIndex).Rprilimits.Lower = 0
                    Else
                        _subgroupResults(_pointIndex).Rprilimits.Lower = _parameters.Mean(_chartColumn) -
                                _heightD
                    End If

                    'Round the limits to nominal digits
                    SpecialFunctions.AdjustLimit(_subgroupResults(_pointIndex).Rprilimits.Upper, _betaCoeff, _alphaCoeff)
                    SpecialFunctions.AdjustLimit(_subgroupResults(_pointIndex).Rprilimits.Lower, _betaCoeff, _alphaCoeff)
                End If
                'Secondary Control Limits
                If _parameters.SecondaryFlag = 1 Then
                    'Set UCL = Mean sigma plus 3 standard error of sigma
                    _heightD = _parameters.SecondaryMult * _cutoffValue
                    _subgroupResults(_pointIndex).RSecLimits.Upper = _parameters.Mean(_chartColumn) +
                            _heightD
                    'Set LCL = Mean sigma minus 3 standard error of sigma
                    If _parameters.Mean(_chartColumn) - _heightD < 0 Then
                        'Don't let LCL go below zero
                        _subgroupResults(_pointIndex).RSecLimits.Lower = 0
                    Else
                        _subgroupResults(_pointIndex).RSecLimits.Lower = _parameters.Mean(_chartColumn) -
                                _heightD
                    End If

                    'Round the limits to nominal digits
                    SpecialFunctions.AdjustLimit(_subgroupResults(_pointIndex).RSecLimits.Upper, _betaCoeff, _alphaCoeff)
                    SpecialFunctions.AdjustLimit(_subgroupResults(_pointIndex).RSecLimits.Lower, _betaCoeff, _alphaCoeff)
                End If

            End If

        Next _pointIndex

        ' A final cancel check also covers runs shorter than 1000 subgroups, where the check
        ' inside the loop never fires.
        ChartHelpers.PollForCancel()

    End Sub


#End Region



End Class
End Namespace
