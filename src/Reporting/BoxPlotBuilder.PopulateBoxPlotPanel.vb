' Turns the raw values gathered for two groups into group statistics, two-sample tests and charts
' for a report panel. Each group's accumulated Mean is divided by its count, its arrays are
' trimmed, and its values are sorted to give the median and median bounds. The result structures
' are then reset. If both groups hold data, the sorted values go into a two-row matrix used by
' Levene's test and, optionally, the Mann-Whitney/Kolmogorov tests, and moment sums feed t-tests
' at two hypothesised differences and the normality tests. The flags _columnStart, _minLength and
' _noteCount switch on the histograms, probability plots and box plot, and cancellation is polled
' between the heavy steps.
Namespace Reporting
    Partial Friend NotInheritable Class BoxPlotBuilder

        ''' <summary>
        ''' Runs whether or not either group has data. Everything up to the early exit also resets
        ''' shared results, so an empty group never leaves values behind from an earlier run.
        ''' </summary>
        Private Sub PopulateBoxPlotPanel(ByRef WmfNames As RegressionModule.WmfNameType)
            Dim shapiroError, row, i, j As Integer
            ' The note line is written before any check, so it appears even when a group is empty.
            StyleMapper.AppendLine(_reportPanel.RichTextBox_Notes, _labelNames(88))

            If _groupOneStats.N > 0 Then
                ' Mean is divided by N here, so calling this method twice on the same data would
                ' divide a second time.
                _groupOneStats.Mean = _groupOneStats.Mean / _groupOneStats.N
                ' The arrays are used from index 1 to N, so ReDim Preserve to N keeps exactly the
                ' filled slots plus the unused slot 0.
                ReDim Preserve _groupOneValues(CInt(_groupOneStats.N))
                ReDim Preserve _groupOneNames(CInt(_groupOneStats.N))
                'Median
                _groupOneRanks = DirectCast(_groupOneValues.Clone(), Double())
                ArraySorter.SortLeadingDoubles(CInt(_groupOneStats.N), _groupOneValues)
                ' The median is read from the sorted array, so it depends on the sort on the line
                ' above.
                _groupOneStats.Median = StatisticsCalc.InterpolatedPercentile(1, 0.5, CInt(_groupOneStats.N), _groupOneValues)
                DistributionFunctions.ComputeBinomialBounds((_groupOneStats.N), 0.5, _groupOneValue, _scaleValue, _stepValue, _pooledValue)
                ' The two bound values are used as 1-based positions in the sorted array. For
                ' example, bounds 3 and 8 give the 3rd and 8th smallest values as the lower and
                ' upper median limits.
                If _scaleValue > 0 And _stepValue > 0 Then
                    _groupOneStats.LCLMedian = _groupOneValues(CInt(_scaleValue))
                    _groupOneStats.UCLMedian = _groupOneValues(CInt(_stepValue))
                Else
                    ' When either position is zero or negative, both limits get the marker
                    ' -1.7E+308, close to the most negative Double, in place of a value.
                    _groupOneStats.LCLMedian = -1.7E+308
                    _groupOneStats.UCLMedian = -1.7E+308
                End If
            End If
            ' Mirrors the group-one block. Here the unsorted clone goes to _combinedValues, which
            ' later feeds the group-two box plot Y values.
            If _groupTwoStats.N > 0 Then
                _groupTwoStats.Mean = _groupTwoStats.Mean / _groupTwoStats.N
                ReDim Preserve _groupTwoValues(CInt(_groupTwoStats.N))
                ReDim Preserve _groupTwoNames(CInt(_groupTwoStats.N))
                _combinedValues = DirectCast(_groupTwoValues.Clone(), Double())
                ArraySorter.SortLeadingDoubles(CInt(_groupTwoStats.N), _groupTwoValues)
                _groupTwoStats.Median = StatisticsCalc.InterpolatedPercentile(1, 0.5, CInt(_groupTwoStats.N), _groupTwoValues)
                DistributionFunctions.ComputeBinomialBounds((_groupTwoStats.N), 0.5, _groupOneValue, _scaleValue, _stepValue, _pooledValue)
                If _scaleValue > 0 And _stepValue > 0 Then
                    _groupTwoStats.LCLMedian = _groupTwoValues(CInt(_scaleValue))
                    _groupTwoStats.UCLMedian = _groupTwoValues(CInt(_stepValue))
                Else
                    _groupTwoStats.LCLMedian = -1.7E+308
                    _groupTwoStats.UCLMedian = -1.7E+308
                End If
            End If
            ' These alphas and hypothesised differences are set before the early exit, so the
            ' result structures carry them even when no test runs.
            _groupOneStats.Alpha = _groupOneValue
            _groupTwoStats.Alpha = _groupOneValue
            _twoMeansTestA.Equal.HypoValue = _minimumValue
            _twoMeansTestA.Equal.Alpha = _lowerBound
            _twoMeansTestA.Unequal.HypoValue = _minimumValue
            _twoMeansTestA.Unequal.Alpha = _lowerBound
            _twoMeansTestA.Z.HypoValue = _minimumValue
            _twoMeansTestA.Z.Alpha = _lowerBound

            CriticalValueTable.ResetOmnibusResult(_normTestOne)
            CriticalValueTable.ResetOmnibusResult(_normTestTwo)
            ' Four moments are requested. The default skewness Z of 0 and kurtosis probability of
            ' 1 remain if the tests below are skipped.
            _normTestOne.MaxMoments = 4
            _normTestTwo.MaxMoments = 4
            _normTestOne.SkewnessB1Z = 0.0#
            _normTestOne.B2prob = 1.0#
            _normTestTwo.SkewnessB1Z = 0.0#
            _normTestTwo.B2prob = 1.0#

            MultiGroupAnalysis.InitMannWhitneyResult(_mannWhitneyResult)
            MultiGroupAnalysis.InitMannWhitneyResult(_mannWhitneyAlternate)
            MultiGroupAnalysis.ResetEqualVariance(_equalVarianceOption)

            ' Every step below needs data in both groups. Both comparisons are evaluated because
            ' Or does not short-circuit.
            If _groupOneStats.N <= 0 Or _groupTwoStats.N <= 0 Then Exit Sub

            _mannWhitneyResult.VarName(1) = _leftNumberText
            _mannWhitneyResult.VarName(2) = _rightNumberText
            _mannWhitneyAlternate.VarName(1) = _leftNumberText
            _mannWhitneyAlternate.VarName(2) = _rightNumberText
            ' The larger count sets the matrix width. For example, with N1 = 5 and N2 = 8 the
            ' matrix is (2, 8), and columns 6 to 8 of row 1 stay 0.
            If _groupOneStats.N < _groupTwoStats.N Then
                _totalPoints = CInt(_groupTwoStats.N)
            Else
                _totalPoints = CInt(_groupOneStats.N)
            End If

            ' Entries 1 and 2 hold each group's count, and the multi-group routines use them to
            ' know how many matrix cells per row are real.
            ReDim _rankIndexes(2)
            _rankIndexes(1) = CInt(_groupOneStats.N)
            _rankIndexes(2) = CInt(_groupTwoStats.N)
            ReDim _correlationMatrix(2, _totalPoints)
            ' Because both arrays are sorted, element 1 is each group's minimum, and this picks
            ' the smaller of the two.
            If _groupOneValues(1) < _groupTwoValues(1) Then
                _varianceValue = _groupOneValues(1)
            Else
                _varianceValue = _groupTwoValues(1)
            End If
            ' Likewise, element N is each group's maximum, so _thresholdValue becomes the overall
            ' maximum of both groups.
            If _groupOneValues(_rankIndexes(1)) > _groupTwoValues(_rankIndexes(2)) Then
                _thresholdValue = _groupOneValues(_rankIndexes(1))
            Else
                _thresholdValue = _groupTwoValues(_rankIndexes(2))
            End If
            ' The loop counter is the field _decimalPlaces, so its value is changed by this loop
            ' and ends at the group count plus one.
            For _decimalPlaces = 1 To _rankIndexes(1)
                _correlationMatrix(1, _decimalPlaces) = _groupOneValues(_decimalPlaces)
            Next
            For _decimalPlaces = 1 To _rankIndexes(2)
                _correlationMatrix(2, _decimalPlaces) = _groupTwoValues(_decimalPlaces)
            Next
            _equalVarianceOption.Alpha = _lowerBound

            ' Levene's test compares the two matrix rows, using the counts in _rankIndexes and the
            ' alpha set just above.
            MultiGroupAnalysis.RunLeveneTest(2, _correlationMatrix, _rankIndexes, _equalVarianceOption)
            ' The test runs twice: once against _minimumValue and once against _maximumValue.
            ' These are the same two hypothesised differences used by t-tests A and B.
            If _columnEnd <> 0 Then
                _mannWhitneyResult.Diff0 = _minimumValue
                MultiGroupAnalysis.MannWhitneyKolmogorovTest(1, 2, _correlationMatrix, _rankIndexes, _mannWhitneyResult)
                _mannWhitneyAlternate.Diff0 = _maximumValue
                MultiGroupAnalysis.MannWhitneyKolmogorovTest(1, 2, _correlationMatrix, _rankIndexes, _mannWhitneyAlternate)
            End If

            ' Needs the divided mean and the sorted values. It fills _residuals with moment sums,
            ' and element 2 is read as the sum of squares below.
            MultiGroupAnalysis.ComputeSeriesSums(_groupOneStats.N, _groupOneValues, _groupOneStats.Mean, _normTestOne.MaxMoments, _residuals, _groupOneData, _reportPanel)
            ChartHelpers.PollForCancel()

            MultiGroupAnalysis.ComputeSeriesSums(_groupTwoStats.N, _groupTwoValues, _groupTwoStats.Mean, _normTestTwo.MaxMoments, _weights, _groupTwoData, _reportPanel)
            ChartHelpers.PollForCancel()

            ' The t-tests below read SumSquares, so these assignments must come after the two
            ' ComputeSeriesSums calls.
            _groupOneStats.SumSquares = _residuals(2)
            _groupTwoStats.SumSquares = _weights(2)
            ' B is a clone of A, so it keeps A's alphas and Z settings. Only the equal and unequal
            ' hypothesised values are switched to _maximumValue.
            _twoMeansTestB = CType(_twoMeansTestA.Clone(), GroupSequentialModule.Ttest2TwoMeansType)
            _twoMeansTestB.Equal.HypoValue = _maximumValue
            _twoMeansTestB.Unequal.HypoValue = _maximumValue
            ComputeTwoSampleTTest(_groupOneStats, _groupTwoStats, _twoMeansTestA, _startRow, _groupOneValue)
            ComputeTwoSampleTTest(_groupOneStats, _groupTwoStats, _twoMeansTestB, _startRow, _groupOneValue)

            ' The moment tests reuse the sums computed above for each group, so they must run
            ' after ComputeSeriesSums.
            CriticalValueTable.ComputeMomentTests(_groupOneStats.N, _residuals, _groupOneData, _normTestOne)
            CriticalValueTable.ComputeMomentTests(_groupTwoStats.N, _weights, _groupTwoData, _normTestTwo)
            ' Shapiro-Wilk runs on the sorted values. Group one's outputs go to _confidenceLow and
            ' _pValue, and group two's to _confidenceHigh and _testStatistic.
            ShapiroWilk.ComputeTest(_rankIndexes(1), _groupOneValues, _confidenceLow, _pValue, shapiroError)
            ShapiroWilk.ComputeTest(_rankIndexes(2), _groupTwoValues, _confidenceHigh, _testStatistic, shapiroError)

            _sectionIndex = 0
            If _columnStart <> 0 Then
                ' IdWmf selects which WmfNames.Wmf slot the following plots record into: 1 for
                ' histograms, 2 for probability plots and 3 for the box plot.
                WmfNames.IdWmf = 1
                PlotRenderer2.ShowHistogram("", _panelObjects(24).V(0), CInt(_panelObjects(25).V(0)), _panelObjects(24).PlotSubType, WmfNames.Wmf(1).NumPlots, WmfNames.Wmf(1).WmfName, _rankIndexes(1), _groupOneValues, StringTable.ReadString(943908) & _leftReportText, _leftReportText, _reportPanel, _variableCell.VarNo)
                ChartHelpers.PollForCancel()
                ' For the second group, the variable number comes from the variable cell when
                ' break variables exist, and from the control cell otherwise.
                PlotRenderer2.ShowHistogram("", _panelObjects(24).V(0), CInt(_panelObjects(25).V(0)), _panelObjects(24).PlotSubType, WmfNames.Wmf(1).NumPlots, WmfNames.Wmf(1).WmfName, _rankIndexes(2), _groupTwoValues, StringTable.ReadString(943908) & _rightReportText, _rightReportText, _reportPanel, If(_breakParameters.NumVars <> 0, _variableCell.VarNo, _controlCell.VarNo))
                ChartHelpers.PollForCancel()
            End If
            If _minLength <> 0 Then
                ChartHelpers.PollForCancel()
                _dataCell = _variableCell
                WmfNames.IdWmf = 2
                ' The probability plots receive the sorted values and their counts from
                ' _rankIndexes.
                PlotRenderer2.ShowProbPlot(_panelObjects(28), _panelObjects(29), _outputColumn, WmfNames.Wmf(2).NumPlots, WmfNames.Wmf(2).WmfName, _rankIndexes(1), _groupOneValues, _leftReportText, _reportPanel, 1, 0.0, _variableCell.VarNo)
                ChartHelpers.PollForCancel()
                If _controlCell.VarNo > 0 Then
                    _outputCell = _controlCell
                    PlotRenderer2.ShowProbPlot(_panelObjects(28), _panelObjects(29), _outputColumn, WmfNames.Wmf(2).NumPlots, WmfNames.Wmf(2).WmfName, _rankIndexes(2), _groupTwoValues, _rightReportText, _reportPanel, 1, 0.0, If(_breakParameters.NumVars = 0, _controlCell.VarNo, _variableCell.VarNo))
                Else
                    _outputCell = _controlCell
                    PlotRenderer2.ShowProbPlot(_panelObjects(28), _panelObjects(29), _outputColumn, WmfNames.Wmf(2).NumPlots, WmfNames.Wmf(2).WmfName, _rankIndexes(2), _groupTwoValues, _rightReportText, _reportPanel, 1, 0.0, If(_breakParameters.NumVars = 0, _controlCell.VarNo, _variableCell.VarNo))
                End If
                ChartHelpers.PollForCancel()
            End If
            If _noteCount <> 0 And _groupOneStats.N > 0 And _groupTwoStats.N > 0 Then
                _boxPlotInput.SPL.GraphicsInitType = 2
                ' One plot row per observation. For example, N1 = 3 and N2 = 2 give NumRows 5.
                _boxPlotInput.SPL.NumRows = CInt(_groupOneStats.N + _groupTwoStats.N)
                _boxPlotInput.SPL.Formtype = ZENDEZO.Enums._FormType.BoxPlotFrm1
                _boxPlotInput.SPL.EditInteractive = CInt(_panelObjects(36).V(0))
                _boxPlotInput.SPL.VariableLabels = _outputColumn
                _boxPlotInput.SPL.NumGroups = 2
                _boxPlotInput.SPL.NumGrp1s = 2
                _boxPlotInput.SPL.NumGrp2s = 1
                ReDim _boxPlotInput.SPL.GroupName(2)
                ReDim _boxPlotInput.SPL.Grp1Name(2)
                ReDim _boxPlotInput.SPL.Grp2Name(2)
                ' Without break variables the groups are labelled by the report texts. With break
                ' variables the Y label comes from the selected factor and the groups use the
                ' number texts.
                If _breakParameters.NumVars = 0 Then
                    _boxPlotInput.SPL.Labels.LabelY = StringTable.ReadString(834332)
                    _boxPlotInput.SPL.Labels.LabelX = StringTable.ReadString(145225)
                    _boxPlotInput.SPL.GroupName(1) = _leftReportText
                    _boxPlotInput.SPL.GroupName(2) = _rightReportText
                    _boxPlotInput.SPL.Grp1Name(1) = _leftReportText
                    _boxPlotInput.SPL.Grp1Name(2) = _rightReportText
                Else
                    _boxPlotInput.SPL.Labels.LabelY = ProcDataHelpers.GetVarDisplayName(_allFactors(_selectedFactor), _outputColumn, 0)
                    _boxPlotInput.SPL.Labels.LabelX = StringTable.ReadString(26756)
                    _boxPlotInput.SPL.Labels.LoadVariableInfo(0, _allFactors(_selectedFactor).Var.VarNo, 0)
                    _boxPlotInput.SPL.GroupName(1) = _leftNumberText
                    _boxPlotInput.SPL.GroupName(2) = _rightNumberText
                    _boxPlotInput.SPL.Grp1Name(1) = _leftNumberText
                    _boxPlotInput.SPL.Grp1Name(2) = _rightNumberText
                End If
                _boxPlotInput.SPL.Labels.YVar = _boxPlotInput.SPL.Labels.LabelY
                _boxPlotInput.SPL.Labels.XVar = _boxPlotInput.SPL.Labels.LabelX
                ' The title joins the Y label, a fixed string and the X label.
                _boxPlotInput.SPL.Labels.LabelT = _boxPlotInput.SPL.Labels.LabelY & StringTable.ReadString(536181) & _boxPlotInput.SPL.Labels.LabelX
                _boxPlotInput.SPL.OutMsg = StringTable.ReadString(919485)
                ' The array is sized NumRows but filled from index 1, so slot 0 is left unused. In
                ' the example, rows 1 to 3 hold group one and rows 4 and 5 hold group two.
                _boxPlotInput.XYData = New LegendStructures.PlotArrayType(_boxPlotInput.SPL.NumRows) {}
                row = 0
                For i = 1 To CInt(_groupOneStats.N)
                    row = row + 1
                    _boxPlotInput.XYData(row).Group = 1
                    _boxPlotInput.XYData(row).Grp1 = 1
                    _boxPlotInput.XYData(row).Grp2 = 1
                    _boxPlotInput.XYData(row).F = 1.0#
                    _boxPlotInput.XYData(row).W = 1.0#
                    _boxPlotInput.XYData(row).Text = _groupOneNames(i)
                    _boxPlotInput.XYData(row).Y = _groupOneRanks(i)
                    _boxPlotInput.XYData(row).X = _groupOneValues(i)
                Next
                For j = 1 To CInt(_groupTwoStats.N)
                    row = row + 1
                    _boxPlotInput.XYData(row).Group = 2
                    _boxPlotInput.XYData(row).Grp1 = 2
                    _boxPlotInput.XYData(row).Grp2 = 1
                    _boxPlotInput.XYData(row).F = 1.0#
                    _boxPlotInput.XYData(row).W = 1.0#
                    _boxPlotInput.XYData(row).Text = _groupTwoNames(j)
                    ' Y takes the unsorted clone made before sorting, while X takes the sorted
                    ' value at the same index.
                    _boxPlotInput.XYData(row).Y = _combinedValues(j)
                    _boxPlotInput.XYData(row).X = _groupTwoValues(j)
                Next
                WmfNames.IdWmf = 3
                ' The box plot is recorded into slot 3, matching the IdWmf value set just above.
                LegendDrawing.RunBoxPlot(_panelObjects(35), _boxPlotInput, WmfNames.Wmf(3).NumPlots, WmfNames.Wmf(3).WmfName, _reportPanel)
                ChartHelpers.PollForCancel()
            End If
        End Sub
    End Class
End Namespace
