' Finishes the one-sample statistics gathered in shared fields, runs the tests on the sorted data,
' and draws the requested plots. The mean, median and median limits are derived first. The
' normality and signed-rank result records are then reset, so that results from an earlier run do
' not carry over when there is no data. Moment tests, Shapiro-Wilk, an optional bootstrap and the
' signed-rank test all read the same 1-based sorted array. Each plot is drawn only when its flag
' is nonzero, and Wmf.IdWmf is set to say which plot slot is in use.
Namespace Reporting
Friend NotInheritable Partial Class ControlChartReport


	'***************************************************************************
	Private Sub RenderControlChart(ByRef Wmf As RegressionModule.WmfNameType)

		Dim ErrorFlag As Integer

		StyleMapper.AppendLine(_panelForm.RichTextBox_Notes, _notesArray(80))
		_captionText = ""
		_sectionText = ""
		_legendText = ""
		_headerText = ""
		If (_meanStats.N > 0.0#) Then
			' Mean is divided by the count here, so on entry it holds the running total of the
			' values.
			_meanStats.Mean = _meanStats.Mean / _meanStats.N
			' Elements 1 to N hold the data, and Preserve keeps them while the array is trimmed to
			' that size.
			ReDim Preserve _sortedValues(CInt(_meanStats.N))
			ArraySorter.SortLeadingDoubles(CInt(_meanStats.N), _sortedValues)
			_meanStats.Median = StatisticsCalc.InterpolatedPercentile(1, 0.5, CInt(_meanStats.N), _sortedValues)
			' With p = 0.5 this returns ranks into the sorted array that bound the median, written
			' to _lcl and _ucl.
			DistributionFunctions.ComputeBinomialBounds((_meanStats.N), 0.5, _meanShift, _lcl, _ucl, _kurtosisValue)
			' Both ranks must be positive to index the data. For example, ranks 6 and 15 with N =
			' 20 give the 6th and 15th sorted values. Otherwise -1.7E+308 marks the limits as
			' unavailable.
			If ((_lcl > 0.0#) And (_ucl > 0.0#)) Then
				_meanStats.LCLMedian = _sortedValues(CInt(_lcl))
				_meanStats.UCLMedian = _sortedValues(CInt(_ucl))
			Else
				_meanStats.LCLMedian = -1.7E+308
				_meanStats.UCLMedian = -1.7E+308
			End If
		End If
		'+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
		_meanStats.Alpha = _alphaLevel
		'***************************************************************************
		_limitInfo.Intercept = _criticalValue
		_limitInfo.Alpha9 = _alphaLevel
		'+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
		CriticalValueTable.ResetOmnibusResult(_normTestA)
		'***************************************************************************
		CriticalValueTable.ResetOmnibusResult(_normTestB)
		'***************************************************************************
		CriticalValueTable.ResetOmnibusResult(_normTestC)
		'***************************************************************************
		Plots.ResetTestResult(_wilcoxonData)
		'***************************************************************************
		_wilcoxonData.HypoProb = _hypothesisProbability

		' With no data the tests are skipped, but the cleared result records above still stand.
		If (_meanStats.N <= 0.0#) Then GoTo RenderEnd
		'***************************************************************************
		MultiGroupAnalysis.ComputeSeriesSums(_meanStats.N, _sortedValues, _meanStats.Mean, _normTestC.MaxMoments, _momentArray, _momentsArray, _panelForm)
		' Lets a cancel request interrupt the run after the pass that builds the moment sums.
		ChartHelpers.PollForCancel()
		'***************************************************************************
		'Specify the Sum of Squares
		_meanStats.SumSquares = _momentArray(2)
		'***************************************************************************
		MultiGroupAnalysis.ComputeMeanInterval(_meanStats)
		'***************************************************************************
		Plots.ComputeMeanTest(_meanStats, _limitInfo, _
		 _moveCount, _meanShift, _sqrtValue, _varianceValue)
		'***************************************************************************
		CriticalValueTable.ComputeMomentTests(_meanStats.N, _momentArray, _momentsArray, _normTestC)
		'***************************************************************************
		ErrorFlag = 0
		' ErrorFlag is zeroed first so that the routine starts from a clear state.
		ShapiroWilk.RunShapiroWilk(_meanStats.N, _sortedValues, _
		  _limitValue1, _limitValue2, ErrorFlag)
		'***************************************************************************
		If (_chartArray(0).Boot.Active <> 0.0#) Then
			' The bootstrap works on its own copy of the stats and the sorted values, stored
			' 1-based in the first chart slot.
			_chartArray(0).FirstGroupStats = _meanStats
			ReDim _chartArray(0).Data(CInt(_chartArray(0).FirstGroupStats.N))
			For _currentIndex = 1 To CInt(_chartArray(0).FirstGroupStats.N)
				_chartArray(0).Data(_currentIndex) = _sortedValues(_currentIndex)
			Next _currentIndex
			MultiGroupAnalysis.RunBootstrapAlternate(_chartArray(0), _panelForm)
		End If
		'***************************************************************************
		Plots.ComputeSignedRankTest(CInt(_meanStats.N), _sortedValues, _criticalValue, _wilcoxonData, _panelForm)
		If (_drawPlotFlag <> 0) Then
			' The extra group statistics are built only when plotting is requested.
			GroupStatisticsModule.InitializeGroupStatistics(_t2Data, _meanStats.N, _limitInfo.Intercept, _sortedValues, _panelForm)
		End If
		If (_hasFirstWmf <> 0) Then
			' IdWmf tells the renderer which Wmf entry the histogram fills.
			Wmf.IdWmf = 1
			PlotRenderer2.ShowHistogram("", _panelObjects(24).V(0), CInt(_panelObjects(25).V(0)), _
			  _panelObjects(24).PlotSubType, Wmf.Wmf(1).NumPlots, Wmf.Wmf(1).WmfName, _
			  CInt(_meanStats.N), _sortedValues, StringTable.ReadString(39448), _formatString, _panelForm, _valueInfo1.VarNo)
		End If
		'***************************************************************************
		If (_hasSecondWmf <> 0) Then
			_valueInfo2 = _valueInfo1
			' Panel objects 28 and 29 supply the settings for the probability plot.
			_panelIndexA = 28
			_panelIndexB = 29
			Wmf.IdWmf = 2
			PlotRenderer2.ShowProbPlot(_panelObjects(_panelIndexA), _panelObjects(_panelIndexB), _
			  _sectionCount, Wmf.Wmf(2).NumPlots, Wmf.Wmf(2).WmfName, _meanStats.N, _sortedValues, _
			  _formatString, _panelForm, 1, 0.0#, _valueInfo1.VarNo)
		End If
		If (_exportFlag <> 0) Then
			' The Bland-Altman plot receives the same Wmf record and may change it further.
			BuildBlandAltmanPlot(Wmf)
		End If
' The shared exit point for the empty-data case.
RenderEnd:
	End Sub
	'++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
End Class
End Namespace
