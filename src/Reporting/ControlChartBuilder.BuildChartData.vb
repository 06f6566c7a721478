' Turns the selected worksheet rows into per-observation statistics and per-segment summary
' tables, then hands off to the point, limit and run-rule routines. Row bounds come from the
' calculation and chart row sets. Observations are read either as one subgroup per row (InputType
' 0) or as one set of variables per row. Each kept row fills a slot in _subgroups and adds to
' per-segment totals held in class-level arrays. Those totals and _chartParams are then read by
' ComputeXbarPoints, ComputeControlLimits, ComputeLimits and CountRunExceptions, which must run
' after this setup and in the order shown at the end.
Namespace Reporting
    Partial Friend NotInheritable Class ControlChartBuilder

        ''' <summary>
        ''' Needs _chartParams (row sets, InputType, label variables, fixed values) and the
        ''' PlotValues/CellMatrix sources prepared beforehand. On either early exit it only sets
        ''' ReportTitle to a message and returns, leaving the chart arrays as they were allocated up
        ''' to that point.
        ''' </summary>
        Private Sub BuildChartData()
            ' Both row sets are limited by the same RowStop, so the union bounds worked out below
            ' never pass it.
            ControlChartRules.SetRowRange(_chartParams.RowStop, _chartParams.CalcRows)
            ControlChartRules.SetRowRange(_chartParams.RowStop, _chartParams.ChartRows)
            ' First and Last become the union of both row sets. Example: CalcRows 10..50 and
            ' ChartRows 1..40 give First 1 and Last 50.
            _chartParams.First = _chartParams.CalcRows.First
            _chartParams.Last = _chartParams.CalcRows.Last
            If (_chartParams.ChartRows.Last > _chartParams.Last) Then
                _chartParams.Last = _chartParams.ChartRows.Last
            End If
            If (_chartParams.ChartRows.First < _chartParams.First) Then
                _chartParams.First = _chartParams.ChartRows.First
            End If
            ' A span of one row or less is rejected before any array is sized, because Last equal
            ' to First also fails the test.
            If (_chartParams.Last <= _chartParams.First) Then
                ReportTitle = _messages(116)
                Exit Sub
            End If
            ' After the two subgroup helpers run, NumVars is set to SubgroupSize, so every later
            ' loop over NumVars walks the cells of one subgrouped row.
            If (_chartParams.InputType = 0) Then
                ComputeSubgroupSizes()
                BuildSubgroupCells()
                _chartParams.NumVars = _chartParams.SubgroupSize
            End If
            ' Every per-segment table is indexed 1..BinWidth by calculation segment. ReDim without
            ' Preserve clears them, so every accumulator below starts at zero on each call. Column
            ' 0 of the two-dimensional tables is filled later with fixed or staged values.
            BinWidth = _chartParams.CalcRows.NumSegments
            ReDim ZCoordinates(BinWidth)
            ReDim XCoordinates(BinWidth)
            ReDim YCoordinates(BinWidth)
            ReDim Sequence(BinWidth)
            ReDim Coefficients(BinWidth)
            ReDim Matrix(BinWidth, 3)
            ReDim CovarianceMatrix(BinWidth, 3)
            ReDim DesignMatrix(BinWidth, 3)
            ReDim Ticks(BinWidth)
            ReDim AltCenterMatrix(BinWidth, 3)
            ReDim Weights(BinWidth, 3)
            ReDim Offsets(BinWidth, 3)
            ReDim CountMatrix(BinWidth, 3)
            ReDim Estimates(BinWidth, 3)
            ReDim Phases(BinWidth)
            ReDim Xs(BinWidth)
            ReDim Ys(BinWidth)
            ' ErrorTable and Distances are allocated only for SampleSize 1, and most of their
            ' later uses sit inside SampleSize 1 tests.
            If (SampleSize = 1) Then
                ReDim ErrorTable(BinWidth, 3)
                ReDim Distances(BinWidth, 3)
            End If
            ReDim Samples(BinWidth)
            ReDim Zs(BinWidth)
            ReDim Projection(BinWidth, 3)
            ReDim Rotation(BinWidth, 3)
            ReDim Ordinals(BinWidth)
            ReDim Groups(BinWidth)
            ReDim Sums(_chartParams.NumVars)
            ReDim _chartParams.mincount(BinWidth)
            ReDim _chartParams.XCenter(BinWidth)
            ReDim _chartParams.XSigma(BinWidth)
            ReDim _chartParams.arbar(BinWidth)
            ReDim _chartParams.axbar(BinWidth)
            ReDim _chartParams.brbar(BinWidth)
            ReDim _chartParams.ScaledXBarHigh(BinWidth)
            ReDim _chartParams.rcenter(BinWidth)
            ReDim _chartParams.rsigma(BinWidth)
            ReDim _chartParams.Mean(BinWidth)
            ReDim _chartParams.Sigma(BinWidth)
            ReDim _chartParams.capcount(BinWidth)
            ReDim _chartParams.cl3Lower(BinWidth)
            ReDim _chartParams.cl3upper(BinWidth)
            ReDim _chartParams.cl4lower(BinWidth)
            ReDim _chartParams.cl4upper(BinWidth)
            ReDim _chartParams.PrcntUs(BinWidth)
            ReDim _chartParams.PrcntLs(BinWidth)
            ReDim _chartParams.LimitBins(BinWidth, 7)
            ReDim _chartParams.bincount(BinWidth, 7)
            ReDim _chartParams.CpkFirst(BinWidth)
            ReDim _chartParams.CpkSecond(BinWidth)
            ReDim _chartParams.cpk(BinWidth)
            ReDim _chartParams.CapabilityCp(BinWidth)
            ReDim _chartParams.ztarget(BinWidth)
            ReDim _chartParams.zlower(BinWidth)
            ReDim _chartParams.zupper(BinWidth)
            ReDim _chartParams.cpLower(BinWidth)
            ReDim _chartParams.cpUpper(BinWidth)
            ReDim _chartParams.cpkLower(BinWidth)
            ReDim _chartParams.cpkUpper(BinWidth)
            ReDim _chartParams.Freq(BinWidth, 10)
            ReDim _chartParams.xbarLow(BinWidth)
            ReDim _chartParams.xbarUp(BinWidth)
            ReDim _chartParams.sbarLow(BinWidth)
            ReDim _chartParams.sbarUp(BinWidth)
            ReDim _chartParams.rbarLow(BinWidth)
            ReDim _chartParams.rbarUp(BinWidth)
            ReDim _chartParams.Count(BinWidth)
            ReDim ClassIndices(BinWidth)
            ReDim SortOrder(BinWidth)
            ReDim RankOrder(BinWidth)
            ' Coordinates gets a fixed size of TopPosition, unlike the segment-sized arrays above.
            TopPosition = 1000
            DropIndex = 0
            ReDim Coordinates(TopPosition)
            ' Each pair is seeded at opposite extremes, +1.7E+308 and -1.7E+308, before
            ' AdjustLimit sees any value. Correlation/Intercept go with ranges,
            ' Quantile/Percentile with means, Right/Left with standard deviations, and
            ' Weight/Sigma with individual values.
            Correlation = 1.7E+308
            Intercept = -1.7E+308
            Quantile = Correlation
            Percentile = Intercept
            Right = 1.7E+308
            Left = -1.7E+308
            ' mincount starts at NumVars, the largest count a row can have, so the first smaller
            ' count found for a segment lowers it.
            For CurrentSubgroup = 1 To BinWidth
                _chartParams.mincount(CurrentSubgroup) = _chartParams.NumVars
            Next
            _chartParams.MaxCount = 0
            Sigma = -1.7E+308
            Weight = 1.7E+308
            StyleMapper.AppendLine(_panel.RichTextBox_Notes, _messages(34))
            If (_chartParams.InputType = 0) Then          ' Subgrouped data, one subgroup per row'
                ' Arrays are sized by Level, and each accepted row takes the next obscount slot,
                ' so obscount never exceeds Level.
                ReDim Cells(_chartParams.SubgroupSize)
                _chartParams.obscount = 0
                ReDim _subgroups(Level)
                ReDim ColumnNames(Level)
                ReDim RowNames(Level)
                For rowIndex As Integer = 1 To Level
                    ReDim Flags(_chartParams.SubgroupSize)
                    ' Every 1000 rows the loop polls for cancellation and writes the row number to
                    ' the notes box.
                    If (rowIndex Mod 1000 = 0) Then
                        ChartHelpers.PollForCancel()
                        StyleMapper.AppendLine(_panel.RichTextBox_Notes, StringTable.ReadString(1018429) & CStr(rowIndex))
                    End If
                    ' The helper fills Cells and Flags for this row and sets WidthPixels to the
                    ' count that is compared with SubgroupSize below. Cells whose Flags entry is
                    ' True are skipped in every later loop over the row.
                    ProcDataHelpers.MarkMissingCells(rowIndex, _chartParams.SubgroupSize, CellMatrix, Flags, Cells, WidthPixels)
                    ' When the count is nonzero and the label entry is missing, the count is
                    ' lowered by one, so a missing label does not weigh against the row.
                    If WidthPixels <> 0 AndAlso _chartParams.LabelVar > 0 AndAlso PlotValues(Kind).IsMissing Then
                        WidthPixels = WidthPixels - 1
                    End If
                    ' A row is kept only while its count stays below SubgroupSize. Each kept row
                    ' becomes one observation slot, numbered by obscount, with DecimalPlaces as
                    ' its index.
                    If (WidthPixels < _chartParams.SubgroupSize) Then
                        _chartParams.obscount = _chartParams.obscount + 1
                        DecimalPlaces = _chartParams.obscount
                        _subgroups(_chartParams.obscount).Row = rowIndex
                        _subgroups(_chartParams.obscount).Segment = -1
                        ' All segments are scanned in order, and the last one whose rFirst is at
                        ' or before the row decides the result. A row inside that segment gets its
                        ' number, a row past its RLast gets the negative number, and a row before
                        ' every segment keeps -1. Example: segments 1..20 and 21..30 with row 35
                        ' give -2. Only positive values feed the per-segment totals.
                        For PanelIndex = 1 To _chartParams.CalcRows.NumSegments
                            If (_chartParams.CalcRows.rFirst(PanelIndex) <= rowIndex) Then
                                If (rowIndex <= _chartParams.CalcRows.RLast(PanelIndex)) Then
                                    _subgroups(_chartParams.obscount).Segment = PanelIndex
                                Else
                                    _subgroups(_chartParams.obscount).Segment = -PanelIndex
                                End If
                            End If
                        Next
                        CurrentSubgroup = _subgroups(_chartParams.obscount).Segment
                        _subgroups(_chartParams.obscount).Missing = WidthPixels
                        ' The label is read from the column just after the subgroup cells, and the
                        ' point label from the column after that. An empty label falls back to the
                        ' row number, and an empty point label becomes an empty string.
                        If (_chartParams.LabelVar > 0) Then
                            FontName = CStr(CellMatrix(rowIndex, _chartParams.SubgroupSize + 1))
                            If (FontName > "") Then
                                ColumnNames(_chartParams.obscount) = ProcDataHelpers.FormatValue(FontName, LabelVarFactors(1))
                            Else
                                ColumnNames(_chartParams.obscount) = Format(rowIndex, "")
                            End If
                        Else
                            ColumnNames(_chartParams.obscount) = Format(rowIndex, "")
                        End If
                        If (_chartParams.PointLabelVar > 0) Then
                            FontName = CStr(CellMatrix(rowIndex, _chartParams.SubgroupSize + 2))
                            If (FontName > "") Then
                                RowNames(_chartParams.obscount) = ProcDataHelpers.FormatValue(FontName, PointLabelVarFactors(1))
                            Else
                                RowNames(_chartParams.obscount) = ""
                            End If
                        Else
                            RowNames(_chartParams.obscount) = ""
                        End If
                        ' These are per-row working values: GridLines counts the present values,
                        ' Quartile first holds their sum and later their mean, and
                        ' Roughness/Smoothness bound the row's values.
                        GridLines = 0
                        Quartile = 0.0
                        Roughness = 1.7E+308
                        Smoothness = -1.7E+308
                        ' RawData is first sized for every variable, then trimmed to GridLines
                        ' after the loop, so it holds only the present values at indices
                        ' 1..GridLines.
                        ReDim Preserve _subgroups(DecimalPlaces).RawData(_chartParams.NumVars)
                        For PanelIndex = 1 To _chartParams.NumVars
                            If Not Flags(PanelIndex) Then
                                Ordinate = CDbl(Cells(PanelIndex))
                                ' Sums holds this row's value for each column, not a running
                                ' total. The squared-deviation loop below reads it again.
                                Sums(PanelIndex) = Ordinate
                                SpecialFunctions.AdjustLimit(Ordinate, Weight, Sigma)
                                SpecialFunctions.AdjustLimit(Ordinate, Roughness, Smoothness)
                                Quartile += Sums(PanelIndex)
                                GridLines = GridLines + 1
                                _subgroups(DecimalPlaces).RawData(GridLines) = Ordinate
                            End If
                        Next
                        _subgroups(DecimalPlaces).NumRawData = GridLines
                        ReDim Preserve _subgroups(DecimalPlaces).RawData(GridLines)
                        ' The range is the largest present value minus the smallest. Example:
                        ' values 4, 7 and 5 give 3.
                        _subgroups(DecimalPlaces).Range = Smoothness - Roughness
                        ' For each valid segment the code adds up the kept rows, the present
                        ' values, the sum of values and the sum of row ranges. Later these give
                        ' the segment's grand mean and mean range.
                        If (CurrentSubgroup > 0) Then              ' A valid segment'
                            _chartParams.Count(CurrentSubgroup) += 1
                            Sequence(CurrentSubgroup) += GridLines
                            Projection(CurrentSubgroup, 1) += Quartile
                            Coefficients(CurrentSubgroup) += _subgroups(DecimalPlaces).Range
                        End If
                        _subgroups(DecimalPlaces).Count = GridLines
                        ' Quartile changes from the sum to the mean. Example: (4+7+5)/3 = 5.333.
                        Quartile /= GridLines
                        _subgroups(DecimalPlaces).xbar = Quartile
                        ' The moving-average and EWMA fields, with their limits, are set to
                        ' -1.7E+308, which later code in this method treats as no value.
                        If (_chartParams.ShowMA = 1) Then
                            _subgroups(DecimalPlaces).Ewmaxbar = -1.7E+308
                            _subgroups(DecimalPlaces).ExLimits.Upper = -1.7E+308
                            _subgroups(DecimalPlaces).ExLimits.Lower = -1.7E+308
                        End If
                        If (_chartParams.ShowEwmaXbar = 1) Then
                            _subgroups(DecimalPlaces).Ewmaxbar = -1.7E+308
                            _subgroups(DecimalPlaces).ExLimits.Upper = -1.7E+308
                            _subgroups(DecimalPlaces).ExLimits.Lower = -1.7E+308
                        End If
                        If (_chartParams.ShowEwmaR = 1) Then
                            _subgroups(DecimalPlaces).EwmaRbar = -1.7E+308
                            _subgroups(DecimalPlaces).ErLimits.Upper = -1.7E+308
                            _subgroups(DecimalPlaces).ErLimits.Lower = -1.7E+308
                        End If
                        SpecialFunctions.AdjustLimit(_subgroups(DecimalPlaces).Range, Correlation, Intercept)
                        SpecialFunctions.AdjustLimit(_subgroups(DecimalPlaces).xbar, Quantile, Percentile)
                        ' mincount keeps the smallest nonzero count per segment, and ClassIndices
                        ' keeps the largest. MaxCount is the largest count over every kept row,
                        ' including rows outside any segment.
                        If GridLines > 0 And CurrentSubgroup > 0 AndAlso GridLines < _chartParams.mincount(CurrentSubgroup) Then
                            _chartParams.mincount(CurrentSubgroup) = GridLines
                        End If
                        If (GridLines > _chartParams.MaxCount) Then
                            _chartParams.MaxCount = GridLines
                        End If
                        If (CurrentSubgroup > 0 AndAlso GridLines > ClassIndices(CurrentSubgroup)) Then
                            ClassIndices(CurrentSubgroup) = GridLines
                        End If
                        ' Groups counts every kept row in the segment, while Ordinals counts only
                        ' rows with at least two values.
                        If (CurrentSubgroup > 0) Then
                            Groups(CurrentSubgroup) = Groups(CurrentSubgroup) + 1
                        End If
                        ' The loop adds each squared deviation from the row mean to SSTotal, SD
                        ' and the segment's Xs. LabelCount skips the first present value, so
                        ' SsTotalCount and Ys grow by count minus one. Example: three values add
                        ' 2. SSTotal starts at zero because each slot of the freshly ReDimmed
                        ' _subgroups is used once.
                        If (GridLines > 1) Then
                            If (CurrentSubgroup > 0) Then
                                Ordinals(CurrentSubgroup) = Ordinals(CurrentSubgroup) + 1
                            End If
                            LabelCount = 0
                            _subgroups(DecimalPlaces).SD = 0.0
                            For PanelIndex = 1 To _chartParams.NumVars
                                If Not Flags(PanelIndex) Then
                                    Angle = Sums(PanelIndex) - Quartile
                                    Angle *= Angle
                                    _subgroups(DecimalPlaces).SSTotal += Angle
                                    If (CurrentSubgroup > 0) Then
                                        Xs(CurrentSubgroup) += Angle
                                    End If
                                    _subgroups(DecimalPlaces).SD += Angle
                                    If (LabelCount = 1) Then
                                        _subgroups(DecimalPlaces).SsTotalCount += 1
                                        If (CurrentSubgroup > 0) Then
                                            Ys(CurrentSubgroup) += 1.0
                                        End If
                                    End If
                                    LabelCount = 1
                                End If
                            Next
                            ' SD becomes the sample standard deviation. Example: 4, 7, 5 with mean
                            ' 5.333 give SS 4.667, then 4.667/2 = 2.333 and a square root of
                            ' 1.528. Zs gets SD squared times (n-1), which equals SS again, and
                            ' Samples gets n-1, so Zs/Samples later gives a pooled variance. A row
                            ' whose values are all equal adds nothing here.
                            If (_subgroups(DecimalPlaces).SD > 0.0) Then
                                _subgroups(DecimalPlaces).SD = Math.Sqrt(_subgroups(DecimalPlaces).SD / (GridLines - 1))
                                If (CurrentSubgroup > 0) Then
                                    Zs(CurrentSubgroup) += _subgroups(DecimalPlaces).SD * _subgroups(DecimalPlaces).SD * (GridLines - 1)
                                    Samples(CurrentSubgroup) += GridLines - 1
                                End If
                                SpecialFunctions.AdjustLimit(_subgroups(DecimalPlaces).SD, Right, Left)
                                If (CurrentSubgroup > 0) Then
                                    Ticks(CurrentSubgroup) += _subgroups(DecimalPlaces).SD
                                End If
                            End If
                        ElseIf Not Flags(1) AndAlso CurrentSubgroup > 0 Then
                            XCoordinates(CurrentSubgroup) += 1.0
                            ZCoordinates(CurrentSubgroup) += Sums(1)
                            YCoordinates(CurrentSubgroup) += Sums(1) * Sums(1)
                        End If
                    End If
                Next
            Else                                          ' One observation per row'
                ' These arrays are sized by Last because obscount can reach at most the number of
                ' rows from First to Last.
                ReDim Cells(LeftPosition)
                _chartParams.obscount = 0
                ReDim _subgroups(_chartParams.Last)
                ReDim ColumnNames(_chartParams.Last)
                ReDim RowNames(_chartParams.Last)
                For CurrentRow = _chartParams.First To _chartParams.Last
                    If (CurrentRow Mod 1000 = 0) Then
                        ChartHelpers.PollForCancel()
                        StyleMapper.AppendLine(_panel.RichTextBox_Notes, StringTable.ReadString(570508) & CStr(CurrentRow))
                    End If
                    ' A row must pass both the display filter and IsRowIncluded before any of its
                    ' values are read.
                    If FilterEvaluator.CanShowRow(CurrentRow, True) Then
                        IncludeRow = IsRowIncluded(CurrentRow)
                        If IncludeRow Then
                            ' Cells is filled by variable number, and PlotValues(i).VarNo maps
                            ' plotted variable i to its column.
                            ProcDataHelpers.LoadRowValuesOrBlank(CurrentRow, Kind, PlotValues, Cells, WidthPixels)
                            ' When something is missing, a missing label variable (entry Seed) or
                            ' point label variable (entry Capacity) is taken off the count, so
                            ' only plotted variables decide whether the row is kept.
                            If (WidthPixels <> 0) Then
                                If _chartParams.LabelVar > 0 AndAlso PlotValues(Seed).IsMissing Then
                                    WidthPixels = WidthPixels - 1
                                End If
                                If _chartParams.PointLabelVar > 0 AndAlso PlotValues(Capacity).IsMissing Then
                                    WidthPixels = WidthPixels - 1
                                End If
                            End If
                            ' The row is kept if at least one of the NumVars plotted variables is
                            ' present. The statistics from here down match the subgrouped branch,
                            ' with PlotValues(i).IsMissing doing the job of Flags.
                            If (WidthPixels < _chartParams.NumVars) Then
                                _chartParams.obscount = _chartParams.obscount + 1
                                DecimalPlaces = _chartParams.obscount
                                _subgroups(_chartParams.obscount).Row = CurrentRow
                                _subgroups(_chartParams.obscount).Segment = -1
                                For PanelIndex = 1 To _chartParams.CalcRows.NumSegments
                                    If (_chartParams.CalcRows.rFirst(PanelIndex) <= CurrentRow) Then
                                        If (CurrentRow <= _chartParams.CalcRows.RLast(PanelIndex)) Then
                                            _subgroups(_chartParams.obscount).Segment = PanelIndex
                                        Else
                                            _subgroups(_chartParams.obscount).Segment = -PanelIndex
                                        End If
                                    End If
                                Next
                                CurrentSubgroup = _subgroups(_chartParams.obscount).Segment
                                _subgroups(_chartParams.obscount).Missing = WidthPixels
                                If (_chartParams.LabelVar > 0) Then
                                    ' Label and point label values come straight from Cells at
                                    ' their variable numbers, not from extra columns.
                                    FontName = CStr(Cells(_chartParams.LabelVar))
                                    If (FontName > "") Then
                                        ColumnNames(_chartParams.obscount) = ProcDataHelpers.FormatValue(FontName, LabelVarFactors(1))
                                    Else
                                        ColumnNames(_chartParams.obscount) = Format(CurrentRow, "")
                                    End If
                                Else
                                    ColumnNames(_chartParams.obscount) = Format(CurrentRow, "")
                                End If
                                If (_chartParams.PointLabelVar > 0) Then
                                    FontName = CStr(Cells(_chartParams.PointLabelVar))
                                    If (FontName > "") Then
                                        RowNames(_chartParams.obscount) = ProcDataHelpers.FormatValue(FontName, PointLabelVarFactors(1))
                                    Else
                                        RowNames(_chartParams.obscount) = ""
                                    End If
                                Else
                                    RowNames(_chartParams.obscount) = ""
                                End If
                                GridLines = 0
                                Quartile = 0.0
                                Roughness = 1.7E+308
                                Smoothness = -1.7E+308
                                ReDim Preserve _subgroups(DecimalPlaces).RawData(_chartParams.NumVars)
                                For PanelIndex = 1 To _chartParams.NumVars
                                    If Not PlotValues(PanelIndex).IsMissing Then
                                        Ordinate = CDbl(Cells(PlotValues(PanelIndex).VarNo))
                                        Sums(PanelIndex) = Ordinate
                                        SpecialFunctions.AdjustLimit(Ordinate, Weight, Sigma)
                                        SpecialFunctions.AdjustLimit(Ordinate, Roughness, Smoothness)
                                        Quartile += Sums(PanelIndex)
                                        GridLines = GridLines + 1
                                        _subgroups(DecimalPlaces).RawData(GridLines) = Ordinate
                                    End If
                                Next
                                _subgroups(DecimalPlaces).NumRawData = GridLines
                                ReDim Preserve _subgroups(DecimalPlaces).RawData(GridLines)
                                _subgroups(DecimalPlaces).Range = Smoothness - Roughness
                                If (CurrentSubgroup > 0) Then              ' A valid segment'
                                    _chartParams.Count(CurrentSubgroup) += 1
                                    Sequence(CurrentSubgroup) += GridLines
                                    Projection(CurrentSubgroup, 1) += Quartile
                                    Coefficients(CurrentSubgroup) += _subgroups(DecimalPlaces).Range
                                End If
                                _subgroups(DecimalPlaces).Count = GridLines
                                Quartile /= GridLines
                                _subgroups(DecimalPlaces).xbar = Quartile
                                If (_chartParams.ShowMA = 1) Then
                                    _subgroups(DecimalPlaces).Ewmaxbar = -1.7E+308
                                    _subgroups(DecimalPlaces).ExLimits.Upper = -1.7E+308
                                    _subgroups(DecimalPlaces).ExLimits.Lower = -1.7E+308
                                End If
                                If (_chartParams.ShowEwmaXbar = 1) Then
                                    _subgroups(DecimalPlaces).Ewmaxbar = -1.7E+308
                                    _subgroups(DecimalPlaces).ExLimits.Upper = -1.7E+308
                                    _subgroups(DecimalPlaces).ExLimits.Lower = -1.7E+308
                                End If
                                If (_chartParams.ShowEwmaR = 1) Then
                                    _subgroups(DecimalPlaces).EwmaRbar = -1.7E+308
                                    _subgroups(DecimalPlaces).ErLimits.Upper = -1.7E+308
                                    _subgroups(DecimalPlaces).ErLimits.Lower = -1.7E+308
                                End If
                                SpecialFunctions.AdjustLimit(_subgroups(DecimalPlaces).Range, Correlation, Intercept)
                                SpecialFunctions.AdjustLimit(_subgroups(DecimalPlaces).xbar, Quantile, Percentile)
                                If GridLines > 0 And CurrentSubgroup > 0 AndAlso GridLines < _chartParams.mincount(CurrentSubgroup) Then
                                    _chartParams.mincount(CurrentSubgroup) = GridLines
                                End If
                                If (GridLines > _chartParams.MaxCount) Then
                                    _chartParams.MaxCount = GridLines
                                End If
                                If (CurrentSubgroup > 0 AndAlso GridLines > ClassIndices(CurrentSubgroup)) Then
                                    ClassIndices(CurrentSubgroup) = GridLines
                                End If
                                If (CurrentSubgroup > 0) Then
                                    Groups(CurrentSubgroup) = Groups(CurrentSubgroup) + 1
                                End If
                                If (GridLines > 1) Then
                                    If (CurrentSubgroup > 0) Then
                                        Ordinals(CurrentSubgroup) = Ordinals(CurrentSubgroup) + 1
                                    End If
                                    LabelCount = 0
                                    _subgroups(DecimalPlaces).SD = 0.0
                                    For PanelIndex = 1 To _chartParams.NumVars
                                        If Not PlotValues(PanelIndex).IsMissing Then
                                            Angle = Sums(PanelIndex) - Quartile
                                            Angle *= Angle
                                            _subgroups(DecimalPlaces).SSTotal += Angle
                                            If (CurrentSubgroup > 0) Then
                                                Xs(CurrentSubgroup) += Angle
                                            End If
                                            _subgroups(DecimalPlaces).SD += Angle
                                            If (LabelCount = 1) Then
                                                _subgroups(DecimalPlaces).SsTotalCount += 1
                                                If (CurrentSubgroup > 0) Then
                                                    Ys(CurrentSubgroup) += 1.0
                                                End If
                                            End If
                                            LabelCount = 1
                                        End If
                                    Next
                                    If (_subgroups(DecimalPlaces).SD > 0.0) Then
                                        _subgroups(DecimalPlaces).SD = Math.Sqrt(_subgroups(DecimalPlaces).SD / (GridLines - 1))
                                        If (CurrentSubgroup > 0) Then
                                            Zs(CurrentSubgroup) += _subgroups(DecimalPlaces).SD * _subgroups(DecimalPlaces).SD * (GridLines - 1)
                                            Samples(CurrentSubgroup) += GridLines - 1
                                        End If
                                        SpecialFunctions.AdjustLimit(_subgroups(DecimalPlaces).SD, Right, Left)
                                        If (CurrentSubgroup > 0) Then
                                            Ticks(CurrentSubgroup) += _subgroups(DecimalPlaces).SD
                                        End If
                                    End If
                                ElseIf Not PlotValues(1).IsMissing AndAlso CurrentSubgroup > 0 Then
                                    XCoordinates(CurrentSubgroup) += 1.0
                                    ZCoordinates(CurrentSubgroup) += Sums(1)
                                    YCoordinates(CurrentSubgroup) += Sums(1) * Sums(1)
                                End If
                            End If
                        End If
                    End If
                Next
                ' When every observation has one value, the calc method is 1 or 3 and a row exists
                ' before First, that earlier row's first plotted value is stored in Shift. The
                ' first moving range can then use it. A missing value stores -1.7E+308, so no
                ' range is formed.
                If _chartParams.MaxCount = 1 AndAlso (_chartParams.CalcRows.Method = 1 Or _chartParams.CalcRows.Method = 3) AndAlso _chartParams.First > 1 Then
                    ReDim Entries(1)
                    ProcDataHelpers.LoadRowValuesOrBlank(_chartParams.First - 1, Kind, PlotValues, Entries, WidthPixels)
                    If Not PlotValues(1).IsMissing Then
                        Shift = CDbl(Entries(PlotValues(1).VarNo))
                    Else
                        Shift = -1.7E+308
                    End If
                End If
            End If
            ' For each segment, SubgroupSizes gets the lowest and GroupIndices the highest row
            ' number among observations tagged with that segment. Negative tags count too, because
            ' of Math.Abs. The seeds are Last and 0.
            If (Cursor <> 0) Then
                ReDim SubgroupSizes(BinWidth)
                For CurrentSubgroup = 1 To BinWidth
                    SubgroupSizes(CurrentSubgroup) = _chartParams.Last
                Next
                ReDim GroupIndices(BinWidth)
                For DecimalPlaces = 1 To _chartParams.obscount
                    CurrentSubgroup = Math.Abs(_subgroups(DecimalPlaces).Segment)
                    If (CurrentSubgroup > 0) Then
                        CurrentRow = _subgroups(DecimalPlaces).Row
                        If (CurrentRow > GroupIndices(CurrentSubgroup)) Then
                            GroupIndices(CurrentSubgroup) = CurrentRow
                        End If
                        If (CurrentRow < SubgroupSizes(CurrentSubgroup)) Then
                            SubgroupSizes(CurrentSubgroup) = CurrentRow
                        End If
                    End If
                Next
            End If
            ChartHelpers.PollForCancel()
            ' With no kept observation, or no present value at all, the method stops here with the
            ' message in ReportTitle.
            If (_chartParams.MaxCount <= 0 Or _chartParams.obscount < 1) Then
                ReportTitle = _messages(117)
                Exit Sub
            End If
            ' _subgroups is trimmed to the observations actually kept, so later loops can use its
            ' bounds.
            ReDim Preserve _subgroups(_chartParams.obscount)
            For CurrentSubgroup = 1 To BinWidth
                ' The four factors depend only on MaxCount, floored at 2, so every segment gets
                ' the same values. SigmaCombined also feeds MeanFactorF1.
                If (_chartParams.MaxCount > 1) Then
                    CombinedVariance = DistributionFunctions.CriticalValueLookup(_chartParams.MaxCount, SampleWeights)
                    Variance = DistributionFunctions.ApproximateCriticalValue(_chartParams.MaxCount, MeanWeights)
                    SigmaCombined = DistributionFunctions.GammaRatioScale(_chartParams.MaxCount)
                    _chartParams.MeanFactorF1 = DistributionFunctions.SqrtOneMinusSquare(_chartParams.MaxCount, SigmaCombined)
                Else
                    CombinedVariance = DistributionFunctions.CriticalValueLookup(2, SampleWeights)
                    Variance = DistributionFunctions.ApproximateCriticalValue(2, MeanWeights)
                    SigmaCombined = DistributionFunctions.GammaRatioScale(2)
                    _chartParams.MeanFactorF1 = DistributionFunctions.SqrtOneMinusSquare(2, SigmaCombined)
                End If
                ' Phases is the segment's pooled within-row variance, Xs/Ys. The square root of
                ' Zs/Samples goes into column 1 of ErrorTable as the pooled standard deviation.
                ' Example: two rows each with SS 4.667 and three values give Zs 9.333, Samples 4
                ' and a pooled standard deviation of 1.528.
                If (Ys(CurrentSubgroup) > 1.0) Then
                    Phases(CurrentSubgroup) = Xs(CurrentSubgroup) / Ys(CurrentSubgroup)
                    If (SampleSize = 1 AndAlso Samples(CurrentSubgroup) > 0.0) Then
                        ErrorTable(CurrentSubgroup, 1) = Math.Sqrt(Zs(CurrentSubgroup) / Samples(CurrentSubgroup))
                    End If
                Else
                    Phases(CurrentSubgroup) = 0.0
                    ErrorTable(CurrentSubgroup, 1) = 0.0
                End If
                ' Each range is the absolute change in mean from the previous non-missing
                ' observation, and a missing mean carries the previous value forward. Example:
                ' means 10, 12, 9 with no Shift give ranges 2 and 3, so AspectRatio is 2.5. The
                ' pass covers all observations whatever their segment, so every segment gets the
                ' same average.
                If (_chartParams.MaxCount = 1) Then        ' Individual values use moving ranges'
                    _chartParams.RangeChart = 0
                    StyleMapper.AppendLine(_panel.RichTextBox_Notes, _messages(133))
                    ActiveIndex = 0
                    Opacity = 0.0
                    If (_chartParams.CalcRows.Method = 1 Or _chartParams.CalcRows.Method = 3) Then
                        If (_chartParams.First > 1) Then
                            StdShift = Shift
                        Else
                            StdShift = -1.7E+308
                        End If
                    Else
                        StdShift = -1.7E+308
                    End If
                    For DecimalPlaces = 1 To _chartParams.obscount
                        If (DecimalPlaces Mod 1000 = 0) Then
                            ChartHelpers.PollForCancel()
                            StyleMapper.AppendLine(_panel.RichTextBox_Notes, StringTable.ReadString(570508) & CStr(DecimalPlaces))
                        End If
                        Tension = _subgroups(DecimalPlaces).xbar
                        If (StdShift <> -1.7E+308 And Tension <> -1.7E+308) Then
                            ActiveIndex = ActiveIndex + 1
                            _subgroups(DecimalPlaces).Range = Math.Abs(StdShift - Tension)
                            SpecialFunctions.AdjustLimit(_subgroups(DecimalPlaces).Range, Correlation, Intercept)
                            Opacity += _subgroups(DecimalPlaces).Range
                        Else
                            _subgroups(DecimalPlaces).Range = -1.7E+308
                        End If
                        If (Tension <> -1.7E+308) Then
                            StdShift = Tension
                        End If
                    Next
                    ChartHelpers.PollForCancel()
                    If (ActiveIndex > 0) Then
                        AspectRatio = Opacity / ActiveIndex
                    Else
                        AspectRatio = 0.0
                    End If
                End If
                ' Columns 1 to 3 of Distances get the segment's grand mean: the sum of all its
                ' values divided by their count.
                If (Sequence(CurrentSubgroup) > 0) Then
                    Distances(CurrentSubgroup, 1) = Projection(CurrentSubgroup, 1) / Sequence(CurrentSubgroup)
                    Distances(CurrentSubgroup, 2) = Distances(CurrentSubgroup, 1)
                    Distances(CurrentSubgroup, 3) = Distances(CurrentSubgroup, 1)
                End If
                If (_chartParams.Count(CurrentSubgroup) > 0) Then
                    ' For subgroups, columns 1 to 3 of CovarianceMatrix get the mean range,
                    ' columns 2 and 3 of Weights get the mean SD, and column 1 gets the pooled SD
                    ' found above.
                    If (_chartParams.MaxCount > 1) Then
                        CovarianceMatrix(CurrentSubgroup, 2) = Coefficients(CurrentSubgroup) / _chartParams.Count(CurrentSubgroup)
                        CovarianceMatrix(CurrentSubgroup, 3) = CovarianceMatrix(CurrentSubgroup, 2)
                        CovarianceMatrix(CurrentSubgroup, 1) = CovarianceMatrix(CurrentSubgroup, 2)
                        Weights(CurrentSubgroup, 3) = Ticks(CurrentSubgroup) / _chartParams.Count(CurrentSubgroup)
                        Weights(CurrentSubgroup, 2) = Weights(CurrentSubgroup, 3)
                        Weights(CurrentSubgroup, 1) = ErrorTable(CurrentSubgroup, 1)
                    Else
                        ' For individual values, every range column gets the average moving range,
                        ' and the SD columns are zeroed before the individual-value spread is
                        ' filled in.
                        CovarianceMatrix(CurrentSubgroup, 2) = AspectRatio
                        CovarianceMatrix(CurrentSubgroup, 3) = AspectRatio
                        CovarianceMatrix(CurrentSubgroup, 1) = AspectRatio
                        Weights(CurrentSubgroup, 3) = 0.0
                        Weights(CurrentSubgroup, 2) = 0.0
                        ' This is the sample SD from sums, (sum of squares - n*mean^2)/(n-1), with
                        ' a negative result from rounding clamped to zero. Example: 2, 4, 6 give
                        ' (56-48)/2 = 4, so the SD is 2. Dividing by GammaRatioScale(n) gives
                        ' column 1 of ErrorTable.
                        If (XCoordinates(CurrentSubgroup) > 1.0) Then
                            ZCoordinates(CurrentSubgroup) = ZCoordinates(CurrentSubgroup) / XCoordinates(CurrentSubgroup)
                            Weights(CurrentSubgroup, 1) = (YCoordinates(CurrentSubgroup) - ZCoordinates(CurrentSubgroup) * ZCoordinates(CurrentSubgroup) * XCoordinates(CurrentSubgroup)) / (XCoordinates(CurrentSubgroup) - 1.0)
                            If (Weights(CurrentSubgroup, 1) < 0.0) Then
                                Weights(CurrentSubgroup, 1) = 0.0
                            End If
                            Weights(CurrentSubgroup, 1) = Math.Sqrt(Weights(CurrentSubgroup, 1))
                            TopMargin = DistributionFunctions.GammaRatioScale(XCoordinates(CurrentSubgroup))
                            ErrorTable(CurrentSubgroup, 1) = Weights(CurrentSubgroup, 1) / TopMargin
                        End If
                    End If
                End If
                ' ColumnIndex picks the sigma column copied into column 0 after the loop. Any
                ' other Generation value leaves ColumnIndex as it was.
                Select Case Generation
                    Case 0
                        If (_chartParams.RangeChart = 0) Then
                            ColumnIndex = 2
                        Else
                            ColumnIndex = 3
                        End If
                    Case 1
                        ColumnIndex = 1
                    Case 2, 3
                        ColumnIndex = 0
                End Select
                ' These three scale factors, all from MaxCount, turn sigma into range and SD
                ' scales and back.
                GrandMean = SigmaCombined
                _chartParams.MeanFactorD3 = Variance
                CenterY = CombinedVariance
                ' For SampleSize 1, sigma column 0 is zero when PageCount is 0 and FixedSigma when
                ' StageType is 0. Otherwise it is the staged prediction, with segments past
                ' ConvergenceCount reusing the last entry.
                If (SampleSize = 1) Then
                    If (PageCount = 0) Then
                        ErrorTable(CurrentSubgroup, 0) = 0.0
                    ElseIf (_chartParams.StageType = 0) Then
                        ErrorTable(CurrentSubgroup, 0) = _chartParams.FixedSigma
                    ElseIf (CurrentSubgroup <= ConvergenceCount) Then
                        ErrorTable(CurrentSubgroup, 0) = Predictions(CurrentSubgroup)
                    Else
                        ErrorTable(CurrentSubgroup, 0) = Predictions(ConvergenceCount)
                    End If
                End If
                ' Column 0 of CovarianceMatrix is the column 0 sigma times CenterY. Column 0 of
                ' Weights keeps the sigma as it is when EndIndex is 1, and otherwise multiplies it
                ' by GrandMean.
                CovarianceMatrix(CurrentSubgroup, 0) = ErrorTable(CurrentSubgroup, 0) * CenterY
                If (EndIndex = 1) Then
                    Weights(CurrentSubgroup, 0) = ErrorTable(CurrentSubgroup, 0)
                Else
                    Weights(CurrentSubgroup, 0) = ErrorTable(CurrentSubgroup, 0) * GrandMean
                End If
                ' The mean column follows the same scheme as the sigma column. It is zero when
                ' FixedMeanInt is 0 and fixedxbar when StageType is 0. Otherwise it is the staged
                ' Residuals entry, and segments past IterationLimit reuse the last one.
                If (SampleSize = 1) Then
                    If (_chartParams.FixedMeanInt = 0) Then
                        Distances(CurrentSubgroup, 0) = 0.0
                    ElseIf (_chartParams.StageType = 0) Then
                        Distances(CurrentSubgroup, 0) = _chartParams.fixedxbar
                    ElseIf (CurrentSubgroup <= IterationLimit) Then
                        Distances(CurrentSubgroup, 0) = Residuals(CurrentSubgroup)
                    Else
                        Distances(CurrentSubgroup, 0) = Residuals(IterationLimit)
                    End If
                End If
                ChartHelpers.PollForCancel()
                ' Columns 0 to 3 of the working tables are copied into CountMatrix, Matrix,
                ' AltCenterMatrix and Projection. Columns 2 and 3 of ErrorTable become sigma
                ' estimates: mean range divided by CenterY and mean SD divided by GrandMean.
                CountMatrix(CurrentSubgroup, 0) = ErrorTable(CurrentSubgroup, 0)
                Matrix(CurrentSubgroup, 0) = CovarianceMatrix(CurrentSubgroup, 0)
                AltCenterMatrix(CurrentSubgroup, 0) = Weights(CurrentSubgroup, 0)
                Projection(CurrentSubgroup, 0) = Distances(CurrentSubgroup, 0)
                ErrorTable(CurrentSubgroup, 2) = CovarianceMatrix(CurrentSubgroup, 2) / CenterY
                ErrorTable(CurrentSubgroup, 3) = Weights(CurrentSubgroup, 3) / GrandMean
                If (_chartParams.MaxCount > 1) Then
                    ErrorTable(CurrentSubgroup, 1) = Weights(CurrentSubgroup, 1)
                End If
                For PanelIndex = 1 To 3
                    CountMatrix(CurrentSubgroup, PanelIndex) = ErrorTable(CurrentSubgroup, PanelIndex)
                    AltCenterMatrix(CurrentSubgroup, PanelIndex) = Weights(CurrentSubgroup, PanelIndex)
                    Projection(CurrentSubgroup, PanelIndex) = Distances(CurrentSubgroup, PanelIndex)
                    Matrix(CurrentSubgroup, PanelIndex) = CovarianceMatrix(CurrentSubgroup, PanelIndex)
                Next
            Next
            ' For SampleSize 1, sigma column 0 of each segment is replaced by the column that
            ' ColumnIndex picked. Mean column 0 becomes the segment grand mean unless a fixed or
            ' staged mean is in force.
            If (SampleSize = 1) Then
                For CurrentSubgroup = 1 To BinWidth
                    ErrorTable(CurrentSubgroup, 0) = CountMatrix(CurrentSubgroup, ColumnIndex)
                    If (_chartParams.FixedMeanInt = 0) Then
                        Distances(CurrentSubgroup, 0) = Projection(CurrentSubgroup, 1)
                    Else
                        Distances(CurrentSubgroup, 0) = Projection(CurrentSubgroup, 0)
                    End If
                Next
            End If
            ' For SampleSize 2 with several segments, Key gets text added at each observation
            ' whose segment differs from the current one, holding the index of the observation
            ' just before it. Example: segments 1,1,1,2,2 add one entry with 3. A single segment
            ' clears Key.
            If (SampleSize = 2) Then
                If (BinWidth > 1) Then
                    Dim currentSegment As Integer = 1
                    Dim lastRow As Integer
                    For obsIndex As Integer = 1 To _chartParams.obscount
                        If (_subgroups(obsIndex).Segment <> currentSegment) Then
                            lastRow = obsIndex - 1
                            Key = Key & StringTable.ReadString(50523) & lastRow.ToString() & GlobalSettings.PrinterName & StringTable.ReadString(20641)
                            currentSegment = _subgroups(obsIndex).Segment
                        End If
                    Next
                Else
                    Key = ""
                End If
            End If
            ' The moving-average and EWMA bounds are seeded at opposite extremes before the point
            ' routines fill them.
            _chartParams.MAmin = 1.7E+308
            _chartParams.MAmax = -1.7E+308
            _chartParams.xewmamin = 1.7E+308
            _chartParams.xewmamax = -1.7E+308
            _chartParams.REWMAmin = 1.7E+308
            _chartParams.REWMAmax = -1.7E+308
            ' CountRunExceptions runs twice: once with ChartType 1 after the mean points are
            ' computed, and once with ChartType 0 after the control limits. ComputeLimits runs
            ' last, after both counts.
            Columns = 1
            _chartParams.ChartType = 1
            ComputeXbarPoints()
            CountRunExceptions()
            _chartParams.ChartType = 0
            ComputeControlLimits()
            CountRunExceptions()
            ComputeLimits()
        End Sub

    End Class
End Namespace
