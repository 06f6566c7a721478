' Builds the per-observation and per-segment statistics behind a control chart, then derives each
' segment's center and sigma estimates and hands them to the limit routines. The row range is the
' union of the calculation and chart ranges. Each included row with at least one value becomes an
' XbarItems entry holding its raw values, mean, range and SD, tagged with the calculation segment
' it falls in. Observations in a positive segment feed per-segment accumulators (counts, sums,
' range and SD totals, pooled squares), which the segment loop turns into columns 0 to 3 of
' DesignMatrix, MatrixA, CovarianceMatrix and StiffnessMatrix before the final limit and run
' calls.
Namespace Reporting
    Partial Friend NotInheritable Class ChartParameters
        ''' <summary>
        ''' Works entirely through module-level arrays and _chartParams fields. It returns early,
        ''' setting ReportTitle from Headers, when the row range is empty or no observation holds
        ''' data. Segment indexes run from 1 to FilterMode, so slot 0 of the segment dimension is
        ''' left unused.
        ''' </summary>
        Private Sub ComputeChartData()
            '  Find the first and last rows to be analyzed.
            ControlChartRules.SetRowRange(_chartParams.RowStop, _chartParams.CalcRows)
            ' Both ranges are set from the same RowStop. First and Last below take the smaller
            ' start and the larger end, so rows inside the chart range but outside the calculation
            ' range are still read.
            ControlChartRules.SetRowRange(_chartParams.RowStop, _chartParams.ChartRows)
            _chartParams.First = _chartParams.CalcRows.First
            _chartParams.Last = _chartParams.CalcRows.Last
            If _chartParams.ChartRows.Last > _chartParams.Last Then _chartParams.Last = _chartParams.ChartRows.Last
            If _chartParams.ChartRows.First < _chartParams.First Then _chartParams.First = _chartParams.ChartRows.First

            ' A range with no span (Last at or before First) leaves nothing to chart.
            If _chartParams.Last <= _chartParams.First Then
                ReportTitle = Headers(116)
                Exit Sub
            End If

            ' Subgrouped input is prepared by the two helpers; from here each observation has
            ' SubgroupSize values, which size TargetValues and seed mincount.
            If _chartParams.InputType = 0 Then
                ComputeSubgroupSizes()
                BuildSubgroupTable()
                _chartParams.NumVars = _chartParams.SubgroupSize
            End If

            ' One slot per calculation segment in every array below. ReDim without Preserve also
            ' resets every accumulator to zero, so the sums in the loops start fresh on each call.
            FilterMode = _chartParams.CalcRows.NumSegments

            ReDim ZValues(FilterMode)
            ReDim XValues(FilterMode)
            ReDim YValues(FilterMode)
            ReDim CountValues(FilterMode)
            ReDim BufferValues(FilterMode)
            ReDim MatrixA(FilterMode, 3)
            ReDim MatrixB(FilterMode, 3)
            ReDim MatrixC(FilterMode, 3)
            ReDim Coefficients(FilterMode)
            ReDim CovarianceMatrix(FilterMode, 3)
            ReDim TransformMatrix(FilterMode, 3)
            ReDim RotationMatrix(FilterMode, 3)
            ReDim DesignMatrix(FilterMode, 3)
            ReDim ProjectedMatrix(FilterMode, 3)
            ReDim ForceVector(FilterMode)
            ReDim CenterPoints(FilterMode)
            ReDim EdgeValues(FilterMode)

            ' ResultMatrix and LoadMatrix are only resized when DegreesOfFreedom is 1.
            If DegreesOfFreedom = 1 Then
                ReDim ResultMatrix(FilterMode, 3)
                ReDim LoadMatrix(FilterMode, 3)
            End If

            ReDim GradientValues(FilterMode)
            ReDim CornerValues(FilterMode)
            ReDim StiffnessMatrix(FilterMode, 3)
            ReDim DampingMatrix(FilterMode, 3)
            ReDim ColorCodes(FilterMode)
            ReDim LineStyles(FilterMode)

            ' TargetValues holds the current observation's values by variable position and is
            ' reused for each observation.
            ReDim TargetValues(_chartParams.NumVars)

            ' Per-segment result arrays in _chartParams; LimitBins and bincount have columns 0 to
            ' 7 and Freq columns 0 to 10.
            ReDim _chartParams.mincount(FilterMode)
            ReDim _chartParams.XCenter(FilterMode)
            ReDim _chartParams.XSigma(FilterMode)
            ReDim _chartParams.arbar(FilterMode)
            ReDim _chartParams.axbar(FilterMode)
            ReDim _chartParams.brbar(FilterMode)
            ReDim _chartParams.ScaledXBarHigh(FilterMode)
            ReDim _chartParams.rcenter(FilterMode)
            ReDim _chartParams.rsigma(FilterMode)
            ReDim _chartParams.Mean(FilterMode)
            ReDim _chartParams.Sigma(FilterMode)
            ReDim _chartParams.capcount(FilterMode)
            ReDim _chartParams.cl3Lower(FilterMode)
            ReDim _chartParams.cl3upper(FilterMode)
            ReDim _chartParams.cl4lower(FilterMode)
            ReDim _chartParams.cl4upper(FilterMode)
            ReDim _chartParams.PrcntUs(FilterMode)
            ReDim _chartParams.PrcntLs(FilterMode)
            ReDim _chartParams.LimitBins(FilterMode, 7)
            ReDim _chartParams.bincount(FilterMode, 7)
            ReDim _chartParams.CpkFirst(FilterMode)
            ReDim _chartParams.CpkSecond(FilterMode)
            ReDim _chartParams.cpk(FilterMode)
            ReDim _chartParams.CapabilityCp(FilterMode)
            ReDim _chartParams.ztarget(FilterMode)
            ReDim _chartParams.zlower(FilterMode)
            ReDim _chartParams.zupper(FilterMode)
            ReDim _chartParams.cpLower(FilterMode)
            ReDim _chartParams.cpUpper(FilterMode)
            ReDim _chartParams.cpkLower(FilterMode)
            ReDim _chartParams.cpkUpper(FilterMode)
            ReDim _chartParams.Freq(FilterMode, 10)
            ReDim _chartParams.xbarLow(FilterMode)
            ReDim _chartParams.xbarUp(FilterMode)
            ReDim _chartParams.sbarLow(FilterMode)
            ReDim _chartParams.sbarUp(FilterMode)
            ReDim _chartParams.rbarLow(FilterMode)
            ReDim _chartParams.rbarUp(FilterMode)

            ReDim _chartParams.Count(FilterMode)
            ' HistogramBins collects the largest value count seen in each segment.
            ReDim HistogramBins(FilterMode)
            ReDim ColumnMap(FilterMode)
            ReDim RowMap(FilterMode)

            ' NodeValues gets a fixed array of slots 0 to 1000, and AnchorIndex restarts at zero.
            ErrorCount = 1000
            AnchorIndex = 0
            ReDim NodeValues(ErrorCount)

            ' Running extremes start at opposite ends of the Double range: ShiftDeltaY/ShiftDeltaX
            ' for observation ranges, Conductance/Elasticity for means, Rho/Tau for SDs and
            ' ConfidenceLevel/PValue for single values. AdjustLimit updates each pair as values
            ' pass through, in the same way Delta and Scale later give Range = Scale - Delta.
            ShiftDeltaY = 1.7E+308
            ShiftDeltaX = -1.7E+308
            Conductance = ShiftDeltaY
            Elasticity = ShiftDeltaX

            Rho = 1.7E+308
            Tau = -1.7E+308

            ' mincount starts at the full variable count so the first observation in a segment can
            ' lower it; MaxCount starts at 0 and only rises.
            For ViewIndex = 1 To FilterMode
                _chartParams.mincount(ViewIndex) = _chartParams.NumVars
            Next
            _chartParams.MaxCount = 0
            PValue = -1.7E+308
            ConfidenceLevel = 1.7E+308

            StyleMapper.AppendLine(PanelForm.RichTextBox_Notes, Headers(34))

            ' Subgrouped input: each i from 1 to ColumnSpan indexes a row of CellValues, with the
            ' label columns directly after the SubgroupSize value columns.
            If _chartParams.InputType = 0 Then
                ReDim MetaValues(_chartParams.SubgroupSize)

                _chartParams.obscount = 0
                ReDim XbarItems(ColumnSpan)
                ReDim SeriesNames(ColumnSpan)
                ReDim CategoryNames(ColumnSpan)

                For i As Integer = 1 To ColumnSpan
                    ' Reallocated for every row so no flag from the previous row survives into
                    ' MarkMissingCells.
                    ReDim FlagValues(_chartParams.SubgroupSize)

                    ' Every 1000th row gives the user a chance to cancel and logs progress with
                    ' the row number.
                    If i Mod 1000 = 0 Then
                        ChartHelpers.PollForCancel()
                        StyleMapper.AppendLine(PanelForm.RichTextBox_Notes, StringTable.ReadString(1149991) & i)
                    End If

                    ' Afterwards MetaValues and FlagValues are read by position 1 to NumVars, and
                    ' SkipCount is compared with SubgroupSize to decide whether the row has any
                    ' value.
                    ProcDataHelpers.MarkMissingCells(i, _chartParams.SubgroupSize, CellValues, FlagValues, MetaValues, SkipCount)
                    '  Need to restore possible label variable if x-variables were all missing!
                    If SkipCount <> 0 AndAlso _chartParams.LabelVar > 0 AndAlso ValueItems(FillCode).IsMissing Then SkipCount -= 1

                    '  If not all values are missing, decide which segment the observation should be added to.
                    If SkipCount < _chartParams.SubgroupSize Then
                        ' Observation numbers are dense (1 to obscount), while Row keeps the
                        ' source row, so skipped rows show up only as gaps in Row.
                        _chartParams.obscount += 1
                        LabelIndex = _chartParams.obscount
                        XbarItems(_chartParams.obscount).Row = i
                        XbarItems(_chartParams.obscount).Segment = -1
                        ' Every segment whose start is at or before the row overwrites Segment:
                        ' positive when the row is inside it, negative when past its end, so the
                        ' last such segment wins. With segment 1 = rows 1-20 and segment 2 = rows
                        ' 21-40, row 25 ends as 2 and row 45 as -2. A row before every start stays
                        ' -1. Only positive segments feed the per-segment sums.
                        For LineCount = 1 To _chartParams.CalcRows.NumSegments
                            If _chartParams.CalcRows.rFirst(LineCount) <= i Then
                                If i <= _chartParams.CalcRows.RLast(LineCount) Then
                                    XbarItems(_chartParams.obscount).Segment = LineCount
                                Else
                                    XbarItems(_chartParams.obscount).Segment = -LineCount
                                End If
                            End If
                        Next
                        ViewIndex = XbarItems(_chartParams.obscount).Segment
                        XbarItems(_chartParams.obscount).Missing = SkipCount
                        ' The series name comes from the label column just after the values,
                        ' falling back to the row number when the cell is empty or no label
                        ' variable is set.
                        If _chartParams.LabelVar > 0 Then
                            DefaultLabel = CStr(CellValues(i, _chartParams.SubgroupSize + 1))
                            If DefaultLabel > "" Then
                                SeriesNames(_chartParams.obscount) = DefaultLabel
                            Else
                                SeriesNames(_chartParams.obscount) = Format(i, "")
                            End If
                        Else
                            SeriesNames(_chartParams.obscount) = Format(i, "")
                        End If
                        ' The point label comes from the second column after the values and is
                        ' left blank when that cell is empty or no point-label variable is set.
                        If _chartParams.PointLabelVar > 0 Then
                            DefaultLabel = CStr(CellValues(i, _chartParams.SubgroupSize + 2))
                            If DefaultLabel > "" Then
                                CategoryNames(_chartParams.obscount) = DefaultLabel
                            Else
                                CategoryNames(_chartParams.obscount) = ""
                            End If
                        Else
                            CategoryNames(_chartParams.obscount) = ""
                        End If

                        ' Per-observation accumulators: ColumnCount counts present values, Phase
                        ' sums them, and Delta/Scale track their low and high.
                        ColumnCount = 0
                        Phase = 0
                        Delta = 1.7E+308
                        Scale = -1.7E+308

                        ' RawData is grown to NumVars, filled densely with present values only,
                        ' then trimmed to ColumnCount, so RawData(1..NumRawData) has no gaps.
                        ReDim Preserve XbarItems(LabelIndex).RawData(_chartParams.NumVars)
                        For LineCount = 1 To _chartParams.NumVars
                            If Not FlagValues(LineCount) Then
                                Frequency = CDbl(MetaValues(LineCount))
                                TargetValues(LineCount) = Frequency
                                SpecialFunctions.AdjustLimit(Frequency, ConfidenceLevel, PValue)
                                SpecialFunctions.AdjustLimit(Frequency, Delta, Scale)
                                Phase += TargetValues(LineCount)
                                ColumnCount += 1
                                XbarItems(LabelIndex).RawData(ColumnCount) = Frequency
                            End If
                        Next
                        XbarItems(LabelIndex).NumRawData = ColumnCount
                        ReDim Preserve XbarItems(LabelIndex).RawData(ColumnCount)
                        XbarItems(LabelIndex).Range = Scale - Delta

                        ' Segment totals are taken while Phase is still the sum.
                        ' StiffnessMatrix(ViewIndex, 1) divided later by CountValues is therefore
                        ' the mean of all values, not the mean of means: observations (2, 4) and
                        ' (9) give 15/3 = 5, not 6.
                        If ViewIndex > 0 Then
                            _chartParams.Count(ViewIndex) += 1
                            CountValues(ViewIndex) += ColumnCount
                            StiffnessMatrix(ViewIndex, 1) += Phase
                            BufferValues(ViewIndex) += XbarItems(LabelIndex).Range
                        End If

                        XbarItems(LabelIndex).Count = ColumnCount
                        ' Phase becomes the observation mean; values 4, 6, 8 give 18/3 = 6.
                        Phase /= ColumnCount
                        XbarItems(LabelIndex).xbar = Phase

                        ' Moving-average and EWMA fields start at the missing marker -1.7E+308.
                        ' ShowMA and ShowEwmaXbar reset the same three fields.
                        If _chartParams.ShowMA = 1 Then
                            XbarItems(LabelIndex).Ewmaxbar = -1.7E+308
                            XbarItems(LabelIndex).ExLimits.Upper = -1.7E+308
                            XbarItems(LabelIndex).ExLimits.Lower = -1.7E+308
                        End If

                        If _chartParams.ShowEwmaXbar = 1 Then
                            XbarItems(LabelIndex).Ewmaxbar = -1.7E+308
                            XbarItems(LabelIndex).ExLimits.Upper = -1.7E+308
                            XbarItems(LabelIndex).ExLimits.Lower = -1.7E+308
                        End If

                        If _chartParams.ShowEwmaR = 1 Then
                            XbarItems(LabelIndex).EwmaRbar = -1.7E+308
                            XbarItems(LabelIndex).ErLimits.Upper = -1.7E+308
                            XbarItems(LabelIndex).ErLimits.Lower = -1.7E+308
                        End If

                        ' These chart-wide extremes of range and mean take every observation,
                        ' including those with a negative segment.
                        SpecialFunctions.AdjustLimit(XbarItems(LabelIndex).Range, ShiftDeltaY, ShiftDeltaX)
                        SpecialFunctions.AdjustLimit(XbarItems(LabelIndex).xbar, Conductance, Elasticity)

                        ' mincount is only lowered by observations that have values and sit in a
                        ' positive segment. MaxCount takes every observation, and its final value
                        ' decides later whether the chart is handled as individuals (1) or as
                        ' subgroups.
                        If ColumnCount > 0 And ViewIndex > 0 Then
                            If ColumnCount < _chartParams.mincount(ViewIndex) Then _chartParams.mincount(ViewIndex) = ColumnCount
                        End If

                        If ColumnCount > _chartParams.MaxCount Then _chartParams.MaxCount = ColumnCount
                        If ViewIndex > 0 AndAlso ColumnCount > HistogramBins(ViewIndex) Then HistogramBins(ViewIndex) = ColumnCount

                        ' LineStyles counts the observations in each segment; ColorCodes counts
                        ' those with two or more values.
                        If ViewIndex > 0 Then LineStyles(ViewIndex) += 1

                        ' SSTotal and CenterPoints collect squared deviations from the mean.
                        ' MaxIndex skips the first present value, so SsTotalCount and EdgeValues
                        ' add ColumnCount - 1. For 4, 6, 8 that is 4 + 0 + 4 = 8 with 2 degrees of
                        ' freedom, giving SD = sqrt(8/2) = 2.
                        If ColumnCount > 1 Then
                            If ViewIndex > 0 Then ColorCodes(ViewIndex) += 1
                            MaxIndex = 0
                            XbarItems(LabelIndex).SD = 0
                            For LineCount = 1 To _chartParams.NumVars
                                If Not FlagValues(LineCount) Then
                                    Gamma = TargetValues(LineCount) - Phase
                                    Gamma *= Gamma
                                    XbarItems(LabelIndex).SSTotal += Gamma
                                    If ViewIndex > 0 Then CenterPoints(ViewIndex) += Gamma
                                    XbarItems(LabelIndex).SD += Gamma
                                    If MaxIndex = 1 Then
                                        XbarItems(LabelIndex).SsTotalCount += 1
                                        If ViewIndex > 0 Then EdgeValues(ViewIndex) += 1
                                    End If
                                    MaxIndex = 1
                                End If
                            Next

                            ' An observation whose values are all equal (SD 0) adds nothing to
                            ' CornerValues, GradientValues or Coefficients, although its degrees
                            ' of freedom were already added to EdgeValues. CornerValues and
                            ' GradientValues pool SD squared times (n - 1), and n - 1, across the
                            ' segment.
                            If XbarItems(LabelIndex).SD > 0 Then
                                XbarItems(LabelIndex).SD = Math.Sqrt(XbarItems(LabelIndex).SD / (ColumnCount - 1))
                                If ViewIndex > 0 Then CornerValues(ViewIndex) += XbarItems(LabelIndex).SD * XbarItems(LabelIndex).SD * (ColumnCount - 1)
                                If ViewIndex > 0 Then GradientValues(ViewIndex) += (ColumnCount - 1)
                                SpecialFunctions.AdjustLimit(XbarItems(LabelIndex).SD, Rho, Tau)
                                If ViewIndex > 0 Then Coefficients(ViewIndex) += XbarItems(LabelIndex).SD
                            End If

                        ElseIf Not FlagValues(1) AndAlso ViewIndex > 0 Then
                            ' For a single-value observation, the first value's count, sum and sum
                            ' of squares are kept per segment for the individuals SD computed
                            ' later.
                            XValues(ViewIndex) += 1
                            ZValues(ViewIndex) += TargetValues(1)
                            YValues(ViewIndex) += TargetValues(1) * TargetValues(1)
                        End If
                    End If
                Next i

            Else
                ' Ungrouped input: rows First to Last pass the filter and inclusion checks, and
                ' MetaValues is indexed by each variable's VarNo.
                ReDim MetaValues(WarningCount)

                _chartParams.obscount = 0
                ' Sized to Last so every row in range can get an entry; the array is trimmed to
                ' obscount after the loop.
                ReDim XbarItems(_chartParams.Last)
                ReDim SeriesNames(_chartParams.Last)
                ReDim CategoryNames(_chartParams.Last)

                For Priority = _chartParams.First To _chartParams.Last
                    If Priority Mod 1000 = 0 Then
                        ChartHelpers.PollForCancel()
                        StyleMapper.AppendLine(PanelForm.RichTextBox_Notes, StringTable.ReadString(570508) & Priority)
                    End If

                    If FilterEvaluator.CanShowRow(Priority, True) Then
                        IsEnabled = IsRowIncluded(Priority)
                        If IsEnabled Then
                            ProcDataHelpers.LoadRowValuesOrBlank(Priority, FillCode, ValueItems, MetaValues, SkipCount)
                            ' Missing label and point-label cells are taken back out of SkipCount,
                            ' so only missing x-values count against NumVars.
                            If SkipCount <> 0 Then
                                If _chartParams.LabelVar > 0 AndAlso ValueItems(SlotIndex).IsMissing Then SkipCount -= 1
                                If _chartParams.PointLabelVar > 0 AndAlso ValueItems(MaxSlots).IsMissing Then SkipCount -= 1
                            End If
                            ' The same per-observation work as the subgrouped branch, except that
                            ' values are read through ValueItems(...).VarNo and labels are
                            ' formatted with their variable's factors.
                            If SkipCount < _chartParams.NumVars Then
                                _chartParams.obscount += 1
                                LabelIndex = _chartParams.obscount
                                XbarItems(_chartParams.obscount).Row = Priority
                                XbarItems(_chartParams.obscount).Segment = -1
                                For LineCount = 1 To _chartParams.CalcRows.NumSegments
                                    If _chartParams.CalcRows.rFirst(LineCount) <= Priority Then
                                        If Priority <= _chartParams.CalcRows.RLast(LineCount) Then
                                            XbarItems(_chartParams.obscount).Segment = LineCount
                                        Else
                                            XbarItems(_chartParams.obscount).Segment = -LineCount
                                        End If
                                    End If
                                Next

                                ViewIndex = XbarItems(_chartParams.obscount).Segment
                                XbarItems(_chartParams.obscount).Missing = SkipCount

                                If _chartParams.LabelVar > 0 Then
                                    DefaultLabel = CStr(MetaValues(_chartParams.LabelVar))
                                    If DefaultLabel > "" Then
                                        SeriesNames(_chartParams.obscount) = ProcDataHelpers.FormatValue(DefaultLabel, LabelVarFactors(1))
                                    Else
                                        SeriesNames(_chartParams.obscount) = Format(Priority, "")
                                    End If
                                Else
                                    SeriesNames(_chartParams.obscount) = Format(Priority, "")
                                End If

                                If _chartParams.PointLabelVar > 0 Then
                                    DefaultLabel = CStr(MetaValues(_chartParams.PointLabelVar))
                                    If DefaultLabel > "" Then
                                        CategoryNames(_chartParams.obscount) = ProcDataHelpers.FormatValue(DefaultLabel, PointLabelVarFactors(1))
                                    Else
                                        CategoryNames(_chartParams.obscount) = ""
                                    End If
                                Else
                                    CategoryNames(_chartParams.obscount) = ""
                                End If

                                ColumnCount = 0
                                Phase = 0
                                Delta = 1.7E+308
                                Scale = -1.7E+308

                                ReDim Preserve XbarItems(LabelIndex).RawData(_chartParams.NumVars)
                                For LineCount = 1 To _chartParams.NumVars
                                    If Not ValueItems(LineCount).IsMissing Then
                                        Frequency = CDbl(MetaValues(ValueItems(LineCount).VarNo))
                                        TargetValues(LineCount) = Frequency
                                        SpecialFunctions.AdjustLimit(Frequency, ConfidenceLevel, PValue)
                                        SpecialFunctions.AdjustLimit(Frequency, Delta, Scale)
                                        Phase += TargetValues(LineCount)
                                        ColumnCount += 1
                                        XbarItems(LabelIndex).RawData(ColumnCount) = Frequency
                                    End If
                                Next
                                XbarItems(LabelIndex).NumRawData = ColumnCount
                                ReDim Preserve XbarItems(LabelIndex).RawData(ColumnCount)
                                XbarItems(LabelIndex).Range = Scale - Delta
                                If ViewIndex > 0 Then
                                    _chartParams.Count(ViewIndex) += 1
                                    CountValues(ViewIndex) += ColumnCount
                                    StiffnessMatrix(ViewIndex, 1) += Phase
                                    BufferValues(ViewIndex) += XbarItems(LabelIndex).Range
                                End If
                                XbarItems(LabelIndex).Count = ColumnCount
                                Phase /= ColumnCount
                                XbarItems(LabelIndex).xbar = Phase

                                If _chartParams.ShowMA = 1 Then
                                    XbarItems(LabelIndex).Ewmaxbar = -1.7E+308
                                    XbarItems(LabelIndex).ExLimits.Upper = -1.7E+308
                                    XbarItems(LabelIndex).ExLimits.Lower = -1.7E+308
                                End If

                                If _chartParams.ShowEwmaXbar = 1 Then
                                    XbarItems(LabelIndex).Ewmaxbar = -1.7E+308
                                    XbarItems(LabelIndex).ExLimits.Upper = -1.7E+308
                                    XbarItems(LabelIndex).ExLimits.Lower = -1.7E+308
                                End If

                                If _chartParams.ShowEwmaR = 1 Then
                                    XbarItems(LabelIndex).EwmaRbar = -1.7E+308
                                    XbarItems(LabelIndex).ErLimits.Upper = -1.7E+308
                                    XbarItems(LabelIndex).ErLimits.Lower = -1.7E+308
                                End If

                                SpecialFunctions.AdjustLimit(XbarItems(LabelIndex).Range, ShiftDeltaY, ShiftDeltaX)
                                SpecialFunctions.AdjustLimit(XbarItems(LabelIndex).xbar, Conductance, Elasticity)

                                If ColumnCount > 0 And ViewIndex > 0 Then
                                    If ColumnCount < _chartParams.mincount(ViewIndex) Then _chartParams.mincount(ViewIndex) = ColumnCount
                                End If
                                If ColumnCount > _chartParams.MaxCount Then _chartParams.MaxCount = ColumnCount
                                If ViewIndex > 0 AndAlso ColumnCount > HistogramBins(ViewIndex) Then HistogramBins(ViewIndex) = ColumnCount
                                If ViewIndex > 0 Then LineStyles(ViewIndex) += 1
                                If ColumnCount > 1 Then
                                    If ViewIndex > 0 Then ColorCodes(ViewIndex) += 1
                                    MaxIndex = 0
                                    XbarItems(LabelIndex).SD = 0
                                    For LineCount = 1 To _chartParams.NumVars
                                        If Not ValueItems(LineCount).IsMissing Then
                                            Gamma = TargetValues(LineCount) - Phase
                                            Gamma *= Gamma
                                            XbarItems(LabelIndex).SSTotal += Gamma
                                            If ViewIndex > 0 Then CenterPoints(ViewIndex) += Gamma
                                            XbarItems(LabelIndex).SD += Gamma
                                            If MaxIndex = 1 Then
                                                XbarItems(LabelIndex).SsTotalCount += 1
                                                If ViewIndex > 0 Then EdgeValues(ViewIndex) += 1
                                            End If
                                            MaxIndex = 1
                                        End If
                                    Next

                                    If XbarItems(LabelIndex).SD > 0 Then
                                        XbarItems(LabelIndex).SD = Math.Sqrt(XbarItems(LabelIndex).SD / (ColumnCount - 1))
                                        If ViewIndex > 0 Then CornerValues(ViewIndex) += XbarItems(LabelIndex).SD * XbarItems(LabelIndex).SD * (ColumnCount - 1)
                                        If ViewIndex > 0 Then GradientValues(ViewIndex) += (ColumnCount - 1)
                                        SpecialFunctions.AdjustLimit(XbarItems(LabelIndex).SD, Rho, Tau)
                                        If ViewIndex > 0 Then Coefficients(ViewIndex) += XbarItems(LabelIndex).SD
                                    End If
                                ElseIf Not ValueItems(1).IsMissing AndAlso ViewIndex > 0 Then
                                    XValues(ViewIndex) += 1
                                    ZValues(ViewIndex) += TargetValues(1)
                                    YValues(ViewIndex) += TargetValues(1) * TargetValues(1)
                                End If
                            End If
                        End If
                    End If
                Next

                ' For an individuals chart whose calculation method is 1 or 3 and which starts
                ' after row 1, the row before First is read so the first moving range has a
                ' predecessor. ScaleX keeps that row's first variable or the missing marker.
                If _chartParams.MaxCount = 1 AndAlso (_chartParams.CalcRows.Method = 1 Or _chartParams.CalcRows.Method = 3) AndAlso _chartParams.First > 1 Then
                    ReDim ExtraValues(1)
                    ProcDataHelpers.LoadRowValuesOrBlank(_chartParams.First - 1, FillCode, ValueItems, ExtraValues, SkipCount)
                    If Not ValueItems(1).IsMissing Then
                        ScaleX = CDbl(ExtraValues(ValueItems(1).VarNo))
                    Else
                        ScaleX = -1.7E+308
                    End If
                End If
            End If

            ' When GridCount is nonzero, ColumnOrder and RowOrder get the lowest and highest
            ' source row per segment, and Abs lets rows past a segment's end count toward it.
            ' ColumnOrder starts at Last so any row can lower it, and RowOrder starts at 0.
            If GridCount <> 0 Then
                ReDim ColumnOrder(FilterMode)
                For ViewIndex = 1 To FilterMode
                    ColumnOrder(ViewIndex) = _chartParams.Last
                Next
                ReDim RowOrder(FilterMode)
                For LabelIndex = 1 To _chartParams.obscount
                    ViewIndex = Math.Abs(XbarItems(LabelIndex).Segment)
                    If ViewIndex > 0 Then
                        Priority = XbarItems(LabelIndex).Row
                        If Priority > RowOrder(ViewIndex) Then RowOrder(ViewIndex) = Priority
                        If Priority < ColumnOrder(ViewIndex) Then ColumnOrder(ViewIndex) = Priority
                    End If
                Next
            End If

            ChartHelpers.PollForCancel()

            ' No observation or no present value at all: the title comes from Headers(117) and the
            ' segment statistics are not computed.
            If _chartParams.MaxCount <= 0 Or _chartParams.obscount < 1 Then
                ReportTitle = Headers(117)
                Exit Sub
            End If

            ' Drops the unused tail so XbarItems has exactly obscount entries.
            ReDim Preserve XbarItems(_chartParams.obscount)

            '  Compute the statistics for each segment.
            For ViewIndex = 1 To FilterMode
                ' The constants depend only on MaxCount, taken as at least 2, so every segment
                ' gets the same values.
                If _chartParams.MaxCount > 1 Then
                    ResidualValue = DistributionFunctions.CriticalValueLookup(_chartParams.MaxCount, SampleValues)
                    CorrelationValue = DistributionFunctions.ApproximateCriticalValue(_chartParams.MaxCount, FittedValues)
                    AxisScale = DistributionFunctions.GammaRatioScale(_chartParams.MaxCount)
                    _chartParams.MeanFactorF1 = DistributionFunctions.SqrtOneMinusSquare(_chartParams.MaxCount, AxisScale)
                Else
                    ResidualValue = DistributionFunctions.CriticalValueLookup(2, SampleValues)
                    CorrelationValue = DistributionFunctions.ApproximateCriticalValue(2, FittedValues)
                    AxisScale = DistributionFunctions.GammaRatioScale(2)
                    _chartParams.MeanFactorF1 = DistributionFunctions.SqrtOneMinusSquare(2, AxisScale)
                End If

                ' ForceVector is the pooled within-observation variance, CenterPoints over
                ' EdgeValues. When DegreesOfFreedom is 1, ResultMatrix(v, 1) is the pooled SD
                ' sqrt(CornerValues / GradientValues). For example, squares of 8 with 2 degrees of
                ' freedom and 2 with 1 give sqrt(10/3), about 1.83.
                If EdgeValues(ViewIndex) > 1 Then
                    ForceVector(ViewIndex) = CenterPoints(ViewIndex) / EdgeValues(ViewIndex)
                    If DegreesOfFreedom = 1 AndAlso GradientValues(ViewIndex) > 0 Then
                        ResultMatrix(ViewIndex, 1) = Math.Sqrt(CornerValues(ViewIndex) / GradientValues(ViewIndex))
                    End If
                Else
                    ForceVector(ViewIndex) = 0
                    ResultMatrix(ViewIndex, 1) = 0
                End If

                ' Individuals chart: each observation's Range is replaced by the moving range to
                ' the previous present mean in this segment, and BufferValues becomes the average
                ' moving range. Values 5, 8, 6 with no predecessor give ranges of missing, 3 and
                ' 2, and an average of 2.5.
                If _chartParams.MaxCount = 1 Then
                    _chartParams.RangeChart = 0
                    StyleMapper.AppendLine(PanelForm.RichTextBox_Notes, Headers(133))
                    ItemCount = 0
                    Offset = 0
                    ' ScaleX seeds the first moving range of each segment only for methods 1 and 3
                    ' after row 1; otherwise the first point has no predecessor.
                    If _chartParams.CalcRows.Method = 1 Or _chartParams.CalcRows.Method = 3 Then
                        If _chartParams.First > 1 Then
                            BarSpacing = ScaleX
                        Else
                            BarSpacing = -1.7E+308
                        End If
                    Else
                        BarSpacing = -1.7E+308
                    End If
                    For LabelIndex = 1 To _chartParams.obscount
                        If LabelIndex Mod 1000 = 0 Then
                            ChartHelpers.PollForCancel()
                            StyleMapper.AppendLine(PanelForm.RichTextBox_Notes, StringTable.ReadString(570508) & LabelIndex)
                        End If
                        ' Only observations inside this segment take part. A missing mean is
                        ' skipped without breaking the chain, since BarSpacing keeps the last
                        ' present value.
                        If XbarItems(LabelIndex).Segment = ViewIndex Then
                            Acceleration = XbarItems(LabelIndex).xbar
                            If BarSpacing <> -1.7E+308 And Acceleration <> -1.7E+308 Then
                                ItemCount += 1
                                XbarItems(LabelIndex).Range = Math.Abs(BarSpacing - Acceleration)
                                SpecialFunctions.AdjustLimit(XbarItems(LabelIndex).Range, ShiftDeltaY, ShiftDeltaX)
                                Offset += XbarItems(LabelIndex).Range
                            Else
                                XbarItems(LabelIndex).Range = -1.7E+308
                            End If
                            If Acceleration <> -1.7E+308 Then BarSpacing = Acceleration
                        End If
                    Next
                    ChartHelpers.PollForCancel()

                    If ItemCount > 0 Then
                        BufferValues(ViewIndex) = Offset / ItemCount
                    Else
                        BufferValues(ViewIndex) = 0
                    End If
                End If

                ' The mean of all values in the segment goes to columns 1 to 3. StiffnessMatrix(v,
                ' 1), which still holds the sum, is overwritten with this mean further down the
                ' loop.
                If CountValues(ViewIndex) > 0 Then
                    LoadMatrix(ViewIndex, 1) = StiffnessMatrix(ViewIndex, 1) / CountValues(ViewIndex)
                    LoadMatrix(ViewIndex, 2) = LoadMatrix(ViewIndex, 1)
                    LoadMatrix(ViewIndex, 3) = LoadMatrix(ViewIndex, 1)
                End If

                ' For subgroups, columns 1 to 3 of MatrixB get the average range, columns 2 and 3
                ' of TransformMatrix the average SD, and column 1 the pooled SD. For individuals,
                ' BufferValues already holds the average moving range.
                If _chartParams.Count(ViewIndex) > 0 Then
                    If _chartParams.MaxCount > 1 Then
                        MatrixB(ViewIndex, 2) = BufferValues(ViewIndex) / _chartParams.Count(ViewIndex)
                        MatrixB(ViewIndex, 3) = MatrixB(ViewIndex, 2)
                        MatrixB(ViewIndex, 1) = MatrixB(ViewIndex, 2)
                        TransformMatrix(ViewIndex, 3) = Coefficients(ViewIndex) / _chartParams.Count(ViewIndex)
                        TransformMatrix(ViewIndex, 2) = TransformMatrix(ViewIndex, 3)
                        TransformMatrix(ViewIndex, 1) = ResultMatrix(ViewIndex, 1)
                    Else
                        MatrixB(ViewIndex, 2) = BufferValues(ViewIndex)
                        MatrixB(ViewIndex, 3) = BufferValues(ViewIndex)
                        MatrixB(ViewIndex, 1) = BufferValues(ViewIndex)
                        TransformMatrix(ViewIndex, 3) = 0
                        TransformMatrix(ViewIndex, 2) = 0
                        ' Needs at least two single values. ZValues becomes their mean and
                        ' TransformMatrix(v, 1) their sample SD from sum and sum of squares,
                        ' floored at 0 against rounding. For 2, 4, 6 this gives (56 - 4*4*3)/2 = 4
                        ' and an SD of 2.
                        If XValues(ViewIndex) > 1 Then
                            ZValues(ViewIndex) = ZValues(ViewIndex) / XValues(ViewIndex)
                            TransformMatrix(ViewIndex, 1) = (YValues(ViewIndex) - ZValues(ViewIndex) * ZValues(ViewIndex) * XValues(ViewIndex)) / (XValues(ViewIndex) - 1)
                            If TransformMatrix(ViewIndex, 1) < 0 Then TransformMatrix(ViewIndex, 1) = 0
                            TransformMatrix(ViewIndex, 1) = Math.Sqrt(TransformMatrix(ViewIndex, 1))
                            ' ResultMatrix(v, 1) is that SD divided by GammaRatioScale of the
                            ' value count.
                            TopMargin = DistributionFunctions.GammaRatioScale(XValues(ViewIndex))
                            ResultMatrix(ViewIndex, 1) = TransformMatrix(ViewIndex, 1) / TopMargin
                        End If
                    End If
                End If

                ' _columnIndex picks which DesignMatrix column becomes the sigma after the loop.
                ' FrameCount 0 picks column 2 (average range) when RangeChart is 0, otherwise
                ' column 3 (average SD). FrameCount 1 picks column 1, and 2 or 3 pick column 0,
                ' the fixed or staged value. Any other FrameCount leaves the index unchanged.
                Select Case FrameCount
                    Case 0
                        If _chartParams.RangeChart = 0 Then
                            _columnIndex = 2
                        Else
                            _columnIndex = 3
                        End If
                    Case 1
                        _columnIndex = 1
                    Case 2, 3
                        _columnIndex = 0
                End Select

                PlotWidth = AxisScale
                _chartParams.MeanFactorD3 = CorrelationValue
                VarianceValue = ResidualValue

                ' Column 0 is 0 when PageCount is 0 and FixedSigma for StageType 0. Otherwise it
                ' takes UpperLimits for this segment, or the entry at MaxIterations for segments
                ' beyond it.
                If DegreesOfFreedom = 1 Then
                    If PageCount = 0 Then
                        ResultMatrix(ViewIndex, 0) = 0
                    ElseIf _chartParams.StageType = 0 Then
                        ResultMatrix(ViewIndex, 0) = _chartParams.FixedSigma
                    ElseIf ViewIndex <= MaxIterations Then
                        ResultMatrix(ViewIndex, 0) = UpperLimits(ViewIndex)
                    Else
                        ResultMatrix(ViewIndex, 0) = UpperLimits(MaxIterations)
                    End If
                End If

                ' Column 0 of MatrixB and TransformMatrix scales that sigma by the range and SD
                ' constants, except that StatusCode 1 leaves the TransformMatrix column unscaled.
                MatrixB(ViewIndex, 0) = ResultMatrix(ViewIndex, 0) * VarianceValue
                If StatusCode = 1 Then
                    TransformMatrix(ViewIndex, 0) = ResultMatrix(ViewIndex, 0)
                Else
                    TransformMatrix(ViewIndex, 0) = ResultMatrix(ViewIndex, 0) * PlotWidth
                End If

                ' The center for column 0 follows the same pattern: 0 without a fixed mean,
                ' fixedxbar for StageType 0, otherwise LowerLimits for this segment, or the entry
                ' at IterationCount for segments beyond it.
                If DegreesOfFreedom = 1 Then
                    If _chartParams.FixedMeanInt = 0 Then
                        LoadMatrix(ViewIndex, 0) = 0
                    ElseIf _chartParams.StageType = 0 Then
                        LoadMatrix(ViewIndex, 0) = _chartParams.fixedxbar
                    ElseIf ViewIndex <= IterationCount Then
                        LoadMatrix(ViewIndex, 0) = LowerLimits(ViewIndex)
                    Else
                        LoadMatrix(ViewIndex, 0) = LowerLimits(IterationCount)
                    End If
                End If

                ChartHelpers.PollForCancel()

                ' Column 0 is copied into the four output tables first. The loop below copies
                ' columns 1 to 3, including the mean that replaces the sum in StiffnessMatrix(v,
                ' 1).
                DesignMatrix(ViewIndex, 0) = ResultMatrix(ViewIndex, 0)
                MatrixA(ViewIndex, 0) = MatrixB(ViewIndex, 0)
                CovarianceMatrix(ViewIndex, 0) = TransformMatrix(ViewIndex, 0)
                StiffnessMatrix(ViewIndex, 0) = LoadMatrix(ViewIndex, 0)

                ' Sigma estimates by column: column 2 is the average range over VarianceValue,
                ' column 3 the average SD over PlotWidth, and column 1 the pooled SD for subgroups
                ' or the individuals SD set above.
                ResultMatrix(ViewIndex, 2) = MatrixB(ViewIndex, 2) / VarianceValue
                ResultMatrix(ViewIndex, 3) = TransformMatrix(ViewIndex, 3) / PlotWidth
                If _chartParams.MaxCount > 1 Then
                    ResultMatrix(ViewIndex, 1) = TransformMatrix(ViewIndex, 1)
                End If

                For LineCount = 1 To 3
                    DesignMatrix(ViewIndex, LineCount) = ResultMatrix(ViewIndex, LineCount)
                    CovarianceMatrix(ViewIndex, LineCount) = TransformMatrix(ViewIndex, LineCount)
                    StiffnessMatrix(ViewIndex, LineCount) = LoadMatrix(ViewIndex, LineCount)
                    MatrixA(ViewIndex, LineCount) = MatrixB(ViewIndex, LineCount)
                Next
            Next

            ' After all segments, column 0 of ResultMatrix becomes the sigma chosen by
            ' _columnIndex. LoadMatrix column 0 becomes the data mean unless a fixed mean is set.
            If DegreesOfFreedom = 1 Then
                For ViewIndex = 1 To FilterMode
                    ResultMatrix(ViewIndex, 0) = DesignMatrix(ViewIndex, _columnIndex)
                    If _chartParams.FixedMeanInt = 0 Then
                        LoadMatrix(ViewIndex, 0) = StiffnessMatrix(ViewIndex, 1)
                    Else
                        LoadMatrix(ViewIndex, 0) = StiffnessMatrix(ViewIndex, 0)
                    End If
                Next
            End If

            ' With DegreesOfFreedom 2 and several segments, Description gains one text piece per
            ' change of Segment, holding the observation number just before the change. The scan
            ' starts as if in segment 1, so a first observation in another segment adds 0.
            If DegreesOfFreedom = 2 Then
                If FilterMode > 1 Then
                    Dim currentSegment As Integer
                    Dim lastRow As Integer
                    currentSegment = 1
                    For obsIndex As Integer = 1 To _chartParams.obscount
                        If XbarItems(obsIndex).Segment <> currentSegment Then
                            lastRow = obsIndex - 1
                            Description = Description & StringTable.ReadString(50523) & lastRow.ToString() & GlobalSettings.PrinterName & StringTable.ReadString(20641)
                            currentSegment = XbarItems(obsIndex).Segment
                        End If
                    Next
                Else
                    Description = ""
                End If
            End If

            ' The moving-average and EWMA extremes are reset to opposite ends before the limit
            ' routines run.
            _chartParams.MAmin = 1.7E+308
            _chartParams.MAmax = -1.7E+308
            _chartParams.xewmamin = 1.7E+308
            _chartParams.xewmamax = -1.7E+308
            _chartParams.REWMAmin = 1.7E+308
            _chartParams.REWMAmax = -1.7E+308

            ' ChartType is 1 for ComputeXbarLimits and the first CountRunExceptions, then 0 for
            ' ComputeControlLimits and the second CountRunExceptions, so each count runs under the
            ' ChartType of the limits just computed. CalculateControlLimits runs last.
            ColumnWidth = 1
            _chartParams.ChartType = 1
            ComputeXbarLimits()
            CountRunExceptions()
            _chartParams.ChartType = 0
            ComputeControlLimits()
            CountRunExceptions()
            CalculateControlLimits()
        End Sub
    End Class
End Namespace
