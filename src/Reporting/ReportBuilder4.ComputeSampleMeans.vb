' Computes paired-sample statistics for two numeric sheet columns and then builds the report from
' them. ComputeSampleMeans must run first: it walks the row range, keeps only rows where both
' values are present, and stores each pair at the same index 1..N. It also accumulates the two
' means and the centered cross-product sum. WriteSummaryReport then trims and sorts copies of
' those arrays, derives the correlation, runs the difference tests, an optional bootstrap and the
' signed-rank test, and renders up to three plots. All state passes through the class fields.
Namespace Reporting
Partial Friend NotInheritable Class ReportBuilder4

    Private Sub ComputeSampleMeans()
        StyleMapper.AppendLine(_reportForm.RichTextBox_Notes, _messageTexts(3))
        ' Both variable numbers are taken from the row and column index arrays at the same
        ' _tieIndex, and both are forced numeric so every fetched value can go through CDbl below.
        _variableX.VarNo = _rowIndexArray(_tieIndex)
        _variableZ.VarNo = _columnIndexArray(_tieIndex)
        _variableX.InternalType = ZENDEZO.Enums._InternalType.Numeric
        _variableZ.InternalType = ZENDEZO.Enums._InternalType.Numeric
        _titleOne = ProcDataHelpers.FormatValueLabel(_currentIndex, 0, 0, _rowIndexArray(_tieIndex))
        _titleTwo = ProcDataHelpers.FormatValueLabel(_currentIndex, 0, 0, _columnIndexArray(_tieIndex))
        ' The arrays are sized by _countA, but only slots 1 through N are filled; slot 0 is never
        ' written here.
        ReDim _rankSums1(_countA)
        ReDim _rankSums2(_countA)
        ReDim _rawValues1(_countA)
        ReDim _rawValues2(_countA)
        ReDim _differences(_countA)
        MultiGroupAnalysis.ResetMean(_groupA)
        MultiGroupAnalysis.ResetMean(_groupB)
        MultiGroupAnalysis.ResetMean(_differenceStats)
        MultiGroupAnalysis.ResetTestStats(_intervalStats)
        For _currentRow = _firstRow To _lastRow
            ' Polls for cancellation and posts a progress line every 1000 rows, for example at
            ' rows 1000, 2000 and so on.
            If _currentRow Mod 1000 = 0 Then
                ChartHelpers.PollForCancel()
                StyleMapper.AppendLine(_reportForm.RichTextBox_Notes, StringTable.ReadString(570508) & CStr(_currentRow))
            End If
            If FilterEvaluator.CanShowRow(_currentRow, True) Then
                _variableX.Row = _currentRow
                _variableZ.Row = _currentRow
                _pairedSource = ProcDataHelpers.GetSheetValue(_variableX)
                _resultObject = ProcDataHelpers.GetSheetValue(_variableZ)
                ' A row with either value missing is dropped for both variables, so index k in
                ' every array always refers to the same sheet row.
                If Not _variableX.IsMissing And Not _variableZ.IsMissing Then
                    _groupA.N = _groupA.N + 1
                    _rankSums1(CInt(_groupA.N)) = CDbl(_pairedSource)
                    _rankSums2(CInt(_groupA.N)) = CDbl(_resultObject)
                    _rawValues1(CInt(_groupA.N)) = _pairedSource
                    _rawValues2(CInt(_groupA.N)) = _resultObject
                    ' Until the loop ends the Mean fields hold running sums; they are divided by N
                    ' only afterwards.
                    _groupA.Mean = _groupA.Mean + _pairedSource
                    _groupB.Mean = _groupB.Mean + _resultObject
                    ' Stores the difference X minus Z; a pair of 5 and 3 stores 2.
                    _differences(CInt(_groupA.N)) = SpecialFunctions.SafeAdd(_rankSums1(CInt(_groupA.N)), -_rankSums2(CInt(_groupA.N)))
                    _differenceStats.Mean = _differenceStats.Mean + _differences(CInt(_groupA.N))
                End If
            End If
        Next _currentRow
        ChartHelpers.PollForCancel()
        ' The second group and the differences share the first group's count because values are
        ' only ever counted in pairs.
        _groupB.N = _groupA.N
        _differenceStats.N = _groupA.N
        _pooledSum = 0
        ' With no pairs, the means stay unscaled and _pooledSum stays 0, which avoids a division
        ' by zero.
        If _groupA.N > 0 Then
            _groupA.Mean = _groupA.Mean / _groupA.N
            _groupB.Mean = _groupB.Mean / _groupB.N
            For _loopIndex = 1 To CInt(_groupA.N)
                ' Builds the sum of centered cross products; for means 2 and 4, a pair (3, 6) adds
                ' 1 × 2 = 2.
                _wilcoxonStatistic = _rawValues1(_loopIndex) - _groupA.Mean
                _crossTerm = _rawValues2(_loopIndex) - _groupB.Mean
                _pooledSum += _wilcoxonStatistic * _crossTerm
            Next _loopIndex
        End If
    End Sub

    Private Sub WriteSummaryReport(ByRef Wmf As RegressionModule.WmfNameType)
        Dim errorCode, Symbol As Integer
        StyleMapper.AppendLine(_reportForm.RichTextBox_Notes, _messageTexts(80))
        _plotTitle = ""
        If _groupA.N > 0 Then
            ' Only the _rankSums and _differences arrays are sorted; the raw arrays keep row
            ' order, so the scatter plot still receives matched pairs.
            ReDim Preserve _rankSums1(CInt(_groupA.N))
            ReDim Preserve _rawValues1(CInt(_groupA.N))
            ReDim Preserve _rawValues2(CInt(_groupA.N))
            ArraySorter.SortLeadingDoubles(CInt(_groupA.N), _rankSums1)
            ReDim Preserve _rankSums2(CInt(_groupB.N))
            ChartHelpers.PollForCancel()
            ArraySorter.SortLeadingDoubles(CInt(_groupB.N), _rankSums2)
            ChartHelpers.PollForCancel()
            ' The difference mean is finalized here, not in ComputeSampleMeans, so it depends on
            ' this method running exactly once after each fill.
            _differenceStats.Mean = _differenceStats.Mean / _differenceStats.N
            ReDim Preserve _differences(CInt(_differenceStats.N))
            ArraySorter.SortLeadingDoubles(CInt(_differenceStats.N), _differences)
            ChartHelpers.PollForCancel()
        End If
        _groupA.Alpha = _alphaLevel
        _groupB.Alpha = _groupA.Alpha
        _differenceStats.Alpha = _groupA.Alpha
        _intervalStats.Intercept = _confidence
        _intervalStats.Alpha9 = _alphaLevel
        CriticalValueTable.ResetOmnibusResult(_normTestA)
        CriticalValueTable.ResetOmnibusResult(_normTestB)
        CriticalValueTable.ResetOmnibusResult(_normTestC)
        Plots.ResetTestResult(_wilcoxonResult)
        _wilcoxonResult.HypoProb = _hypoProb
        ' The range-table setup runs before the zero-pair exit, so it also receives N = 0.
        If _runRangeTable <> 0 Then
            GroupStatisticsModule.InitializeGroupStatistics(_t2Result, _differenceStats.N, _intervalStats.Intercept, _differences, _reportForm)
        End If

        If _groupA.N <= 0 Then
            Exit Sub
        End If
        MultiGroupAnalysis.ComputeSeriesSums(_groupA.N, _rankSums1, _groupA.Mean, _normTestA.MaxMoments, _group1Sums, _xValues, _reportForm)
        MultiGroupAnalysis.ComputeSeriesSums(_groupB.N, _rankSums2, _groupB.Mean, _normTestB.MaxMoments, _group2Sums, _yValues, _reportForm)
        MultiGroupAnalysis.ComputeSeriesSums(_differenceStats.N, _differences, _differenceStats.Mean, _normTestC.MaxMoments, _group3Sums, _zValues, _reportForm)
        ' Element 2 of each sums array serves as that series' sum of squares.
        _groupA.SumSquares = _group1Sums(2)
        _groupB.SumSquares = _group2Sums(2)
        _differenceStats.SumSquares = _group3Sums(2)

        ' Both sums of squares must exceed _significance before dividing by their square roots;
        ' otherwise _correlationCoefficient keeps whatever it held before.
        If _group1Sums(2) > _significance And _group2Sums(2) > _significance Then
            _correlationCoefficient = _pooledSum / Math.Sqrt(_group1Sums(2)) / Math.Sqrt(_group2Sums(2))
        End If

        MultiGroupAnalysis.ComputeMeanInterval(_groupA)
        MultiGroupAnalysis.ComputeMeanInterval(_groupB)
        Plots.ComputeMeanTest(_differenceStats, _intervalStats, _tailMode, _pValue, 1, 1)
        CriticalValueTable.ComputeMomentTests(_differenceStats.N, _group3Sums, _zValues, _normTestC)
        errorCode = 0
        ShapiroWilk.Compute(_differenceStats.N, _differences, _coefficientX, _coefficientY, errorCode)

        ' The bootstrap receives the difference statistics and a 1-based copy of the differences,
        ' which are already sorted at this point.
        If _alphaResults(0).Boot.Active <> 0 Then
            _alphaResults(0).FirstGroupStats = _differenceStats
            ReDim _alphaResults(0).Data(CInt(_groupA.N))
            For _loopIndex = 1 To CInt(_groupA.N)
                _alphaResults(0).Data(_loopIndex) = _differences(_loopIndex)
            Next _loopIndex
            MultiGroupAnalysis.RunBootstrapAlternate(_alphaResults(0), _reportForm)
        End If

        Plots.ComputeSignedRankTest(CInt(_differenceStats.N), _differences, _confidence, _wilcoxonResult, _reportForm)

        _scatterMaker.NumRows = CInt(_groupA.N)
        _scatterMaker.NumGroups = 1
        _scatterMaker.RadiusActive = 0
        _scatterMaker.GroupsActive = 0
        _scatterMaker.RowLabelsActive = 0
        ' The Z variable is placed on the X axis and X on the Y axis, matching the order
        ' _rawValues2, _rawValues1 in the scatter call.
        _scatterMaker.XVarNo = _variableZ.VarNo
        _scatterMaker.YVarNo = _variableX.VarNo

        If _runWmfOne <> 0 Then
            ' Each plot sets IdWmf to its own slot (1, 2 or 3) and writes its plot count and name
            ' into that slot.
            Wmf.IdWmf = 1
            With Wmf.Wmf(1)
                PlotRenderer2.ShowHistogram("", _plotObjects(24).V(0), CInt(_plotObjects(25).V(0)), _plotObjects(24).PlotSubType, .NumPlots, .WmfName, CInt(_differenceStats.N), _differences, StringTable.ReadString(39448), StringTable.ReadString(834020), _reportForm, 0)
            End With
            ChartHelpers.PollForCancel()
        End If

        If _runWmfTwo <> 0 Then
            _variableY = _variableX
            Wmf.IdWmf = 2
            With Wmf.Wmf(2)
                PlotRenderer2.ShowProbPlot(_plotObjects(28), _plotObjects(29), _currentIndex, .NumPlots, .WmfName, _differenceStats.N, _differences, StringTable.ReadString(834020), _reportForm, 1, 0, 0)
            End With
            ChartHelpers.PollForCancel()
        End If
        If _runWmfThree <> 0 Then
            Symbol = CInt(_plotObjects(36).V(0))
            Wmf.IdWmf = 3
            With Wmf.Wmf(3)
                CurveFitting.BuildScatterPlotInput(_scatterMaker, .NumPlots, .WmfName, _plotObjects(35), Symbol, _rawValues2, _rawValues1, _differences, _rowIndexes, _columnNames, _titleTwo, _titleOne, "", _labelNames, _reportForm)
            End With
            ChartHelpers.PollForCancel()
        End If
        If _runWmfRefresh <> 0 Then
            ' Export runs last, after every enabled plot has filled its slot.
            ExportWmf(Wmf)
            ChartHelpers.PollForCancel()
        End If
    End Sub
End Class
End Namespace
