' Builds a multi-item statistical report onto a panel form from settings held in a fixed-index
' panel object array. LoadReport reads those settings into class fields, then runs
' ComputeSampleMeans, WriteSummaryReport and WriteStatisticsTable once per item, with a page break
' between items. Afterwards it adds a section list and a settings report. Runtime errors go to L2,
' which shows a message and resumes at L1; L1 restores the output view and cursor. Validation
' failures go to L3, which shows _tableFooter as a fatal message instead.
Namespace Reporting

Partial Friend NotInheritable Class ReportBuilder4

#Region "Variables"

	Private _alphaLevel As Double
	Private _firstLine As String
	Private _secondLine As String
	Private _noteValue As Double
	Private _headerText As String
	Private _hypothesisKind As Integer
	Private _alphaCount As Integer
	Private _pValue As Double
	Private _minimumDelta As Double
	Private _tailMode As Integer
	Private _reportSuffix As String
	Private _correlationCoefficient As Object
	Private _differences() As Double
	Private _noFlag As Integer
	Private _noteLine As String
	Private _numberFormat As String
	Private _valueFormat As String
	Private _precisionFormat As String
	Private _tailFormat As String
	Private _differenceStats As GroupSequentialModule.MeanType
	Private _tableTitle As String
	Private _tableHeader As String
	Private _tableFooter As String
	Private _reportForm As ZENDEZO.PanelFrm
	Private _significance As Double
	Private _rowIndexes() As Integer
	Private _labelNames() As String
	Private _heResult As Reporting2.HeType
	Private _hypoProb As Double
	Private _confidence As Double
	Private _scatterX As Reporting2.ScatPlotInType
	Private _scatterY As Reporting2.ScatPlotInType
	Private _loopIndex As Integer
	Private _threshold As Double
	Private _lowerLabel As String
	Private _upperLabel As String
	Private _bothLabel As String
	Private _groupA As GroupSequentialModule.MeanType
	Private _groupB As GroupSequentialModule.MeanType
	Private _rowCount As Integer
	Private _xValues() As Double
	Private _yValues() As Double
	Private _zValues() As Double
	Private _normTestA As NormalityTests.NormTestType
	Private _normTestB As NormalityTests.NormTestType
	Private _normTestC As NormalityTests.NormTestType
	Private _countA As Integer
	Private _countB As Integer
	Private _countC As Integer
	Private _plotObjects() As Reporting2.PanelObjType
	Private _cellValues() As Object
	Private _currentRow As Integer
	Private _columnNames() As String
	Private _firstRow As Integer
	Private _lastRow As Integer
	Private _messageTexts() As String
	Private _stageIndex As Integer
	Private _t2Result As TslsDefinitions.T2Type
	Private _rulerSettings As Reporting2.RulerType
	Private _rulers() As Reporting2.RulerType
	Private _sectionCount As Integer
	Private _sectionLists() As Reporting2.SectionListType
	Private _runControlChart As Integer
	Private _runWmfRefresh As Integer
	Private _runPlotTwo As Integer
	Private _runTwoSampleTable As Integer
	Private _runMcTable As Integer
	Private _runWmfOne As Integer
	Private _runSummaryTable As Integer
	Private _runBoxplotTable As Integer
	Private _runWmfTwo As Integer
	Private _runRangeTable As Integer
	Private _runWmfThree As Integer
	Private _runDescTable As Integer
	Private _runAlphaTable As Integer
	Private _zeroCount As Integer
	Private _rankCount As Integer
	Private _rankOtherCount As Integer
	Private _scatterPlots() As LegendStructures.ScatterPlotType
	Private _plotTitle As String
	Private _scatterMaker As Reporting2.ScatPlotMakeType
	Private _group1Sums() As Double
	Private _group2Sums() As Double
	Private _group3Sums() As Double
	Private _pooledSum As Double
	Private _alphaResults() As PlotStructures.AlphaResult
	Private _plotSettings As Reporting2.AxisInfo
	Private _lineFirst As String
	Private _lineSecond As String
	Private _intervalStats As GroupSequentialModule.IntervalStats
	Private _alphaMoment As Double
	Private _tieIndex As Integer
	Private _dataObjectOne As Object
	Private _dataObjectTwo As Object
	Private _dataObjectThree As Object
	Private _dataObjectFour As Object
	Private _dataObjectFive As Object
	Private _dataObjectSix As Object
	Private _dataObjectSeven As Object
	Private _dataObjectEight As Object
	Private _dataObjectNine As Object
	Private _variableX As Values.ValueType
	Private _variableY As Values.ValueType
	Private _variableZ As Values.ValueType
	Private _currentIndex As Integer
	Private _rowIndexArray() As Integer
	Private _columnIndexArray() As Integer
	Private _sourceItemOne As Object
	Private _sourceItemTwo As Object
	Private _sourceItemThree As Object
	Private _sourceItemFour As Object
	Private _sourceItemFive As Object
	Private _sourceItemSix As Object
	Private _sourceItemSeven As Object
	Private _sourceItemEight As Object
	Private _titleOne As String
	Private _titleTwo As String
	Private _payloadOne As Object
	Private _payloadTwo As Object
	Private _payloadThree As Object
	Private _payloadFour As Object
	Private _payloadFive As Object
	Private _payloadSix As Object
	Private _sampleMarker As Integer
	Private _labelCode As Integer
	Private _counterThree As Integer
	Private _counterFour As Integer
	Private _counterFive As Integer
	Private _counterSix As Integer
	Private _counterSeven As Integer
	Private _counterEight As Integer
	Private _counterNine As Integer
	Private _counterTen As Integer
	Private _counterEleven As Integer
	Private _counterTwelve As Integer
	Private _counterThirteen As Integer
	Private _outputLines() As String
	Private _wilcoxonResult As Distributions.WilcoxonType
	Private _wilcoxonStatistic As Double
	Private _rankSums1() As Double
	Private _rawValues1() As Object
	Private _rankSums2() As Double
	Private _rawValues2() As Object
	Private _pairedSource As Object
	Private _crossTerm As Double
	Private _resultObject As Object
	Private _coefficientX As Double
	Private _coefficientY As Double
	Private _trendValue As Double
	Private _trendFlag As Boolean

#End Region

	''' <summary>
	''' The form and panel array are kept in fields, so every step below reads settings from
	''' _plotObjects by fixed index. The item count is the larger of the two parsed index-list
	''' counts.
	''' </summary>
	Friend Sub LoadReport(ByRef procedureNumber As Integer, ByRef panelObjects() As Reporting2.PanelObjType, ByRef panelForm As ZENDEZO.PanelFrm)
		Dim wmfNames As RegressionModule.WmfNameType

		' These references are stored before any other work so the helper methods and later steps
		' all use the same array and form.
		_plotObjects = panelObjects
		_reportForm = panelForm
		AutoReportModule.InitRuler(_heResult.TitleRuler)
		' These arrays are sized before On Error is set, so a failure up to this point is not
		' routed to the L2 handler.
		ReDim _columnNames(1)
		ReDim _labelNames(1)
		ReDim _sectionLists(1)
		ReDim _alphaResults(0)
		ReDim _outputLines(4)

		' From here on, any runtime error jumps to L2, which still ends at L1 and restores the
		' cursor and output view.
		On Error GoTo L2
		Cursor.Current = Cursors.WaitCursor
		GlobalSettings.UpdateErrorCode = 0
		InitRulers()
		StringTables2.LoadStringTable(procedureNumber, _messageTexts)

		' InitializeRandom receives the value from entry 39 and may fill _tableFooter. A non-empty
		' footer stops the report at L3 before any parsing or output.
		_trendValue = SpecialFunctions.ToDouble2(_plotObjects(39).V(0))
		TextBuilder.InitializeRandom(_trendValue, _trendFlag, _tableFooter)
		If _tableFooter <> "" Then
			GoTo L3
		End If

		' Each number pattern comes from its own panel entry (169 to 172), and the same _noFlag
		' value is passed for all four.
		_numberFormat = ListSamples.BuildPatternForLevel(_plotObjects(169).V(0), _noFlag)
		_valueFormat = ListSamples.BuildPatternForLevel(_plotObjects(171).V(0), _noFlag)
		_tailFormat = ListSamples.BuildPatternForLevel(_plotObjects(172).V(0), _noFlag)
		_precisionFormat = ListSamples.BuildPatternForLevel(_plotObjects(170).V(0), _noFlag)

		MultiGroupAnalysis.LoadBootstrapParamsPercent(1, _alphaResults(0), _plotObjects)
		' The absolute value is taken before CInt, so an entry of -500 still gives 500 samples.
		' CInt rounds halves to even, so 2.5 becomes 2.
		_t2Result.MCSamples = CInt(Math.Abs(SpecialFunctions.ToDouble2(_plotObjects(134).V(0))))

		ReDim _rowIndexArray(0)
		ReDim _columnIndexArray(0)
		' Both index lists start at GlobalSettings.FirstRowIndex. The number of parsed entries
		' goes to _countB for rows and _countC for columns, and these counts decide the loop
		' length below.
		SpecParser.ParseIndexList(0, _plotObjects(85).V(0), GlobalSettings.FirstRowIndex, _countB, _rowIndexArray, False, "")
		SpecParser.ParseIndexList(0, _plotObjects(86).V(0), GlobalSettings.FirstRowIndex, _countC, _columnIndexArray, False, "")
		ListSamples.LoadDefaultSizes(_currentIndex, 0)

		_minimumDelta = SpecialFunctions.ToDouble2(_plotObjects(151).V(0))
		_noteValue = SpecialFunctions.ToDouble2(_plotObjects(165).V(0))
		' The switches that select optional tables and plots are truncated to integers straight
		' from their panel entries.
		_runWmfOne = CInt(_plotObjects(94).V(0))
		_runWmfTwo = CInt(_plotObjects(95).V(0))
		_runWmfRefresh = CInt(_plotObjects(97).V(0))
		_runSummaryTable = CInt(_plotObjects(93).V(0))
		_runWmfThree = CInt(_plotObjects(96).V(0))
		_runRangeTable = CInt(_plotObjects(133).V(0))
		_runMcTable = CInt(_plotObjects(153).V(0))
		_runTwoSampleTable = CInt(_plotObjects(154).V(0))
		_tailMode = CInt(_plotObjects(155).V(0))
		_hypothesisKind = CInt(_plotObjects(158).V(0))
		_runDescTable = CInt(_plotObjects(160).V(0))
		_runBoxplotTable = CInt(_plotObjects(161).V(0))
		_runAlphaTable = CInt(_plotObjects(166).V(0))
		_zeroCount = CInt(_plotObjects(30).V(0))
		_rankCount = CInt(_plotObjects(31).V(0))
		_rankOtherCount = CInt(_plotObjects(32).V(0))
		_runControlChart = CInt(_plotObjects(164).V(0))
		_runPlotTwo = CInt(_plotObjects(120).V(0))

		' Rows 1 through the count of non-empty rows form the working range.
		_countA = ProcDataHelpers.GetNonEmptyRowCount()
		_firstRow = 1
		_lastRow = _countA

		_confidence = SpecialFunctions.ToDouble2(_plotObjects(87).V(0))
		_hypoProb = SpecialFunctions.ToDouble2(_plotObjects(88).V(0))
		' A probability outside the open interval (0, 1) falls back to 0.5, so entries of 0, 1 or
		' 1.2 all become 0.5.
		If _hypoProb <= 0 Or _hypoProb >= 1 Then
			_hypoProb = 0.5
		End If

		' _noFlag always ends as 2 after this block, whatever the patterns above received.
		_noFlag = 2
		If _noFlag = 1 Then
			_noFlag = 0
		Else
			_noFlag = 2
		End If

		_alphaLevel = SpecialFunctions.ToDouble2(_plotObjects(89).V(0))
		' This turns a percentage into a fraction: a delta of 5 gives 0.95.
		_pValue = 1 - _minimumDelta / 100
		_reportSuffix = Format(_minimumDelta, StringTable.ReadString(119942))

		StyleMapper.AppendLine(_reportForm.RichTextBox_Notes, GlobalSettings.UpdateMessages(65))
		AutoReportModule.ResetDocumentState(_heResult)
		ChartHelpers.PollForCancel()

		_sectionCount = 0
		' Both the row list and the column list must contain at least one entry. Otherwise a
		' message read from the string table becomes the footer, and the run ends at L3.
		If _countB > 0 Then
			If _countC > 0 Then
				' The loop runs for the longer list: 3 row indexes and 5 column indexes give 5
				' passes.
				If _countB < _countC Then
					_rowCount = _countC
				Else
					_rowCount = _countB
				End If

				' The counter is a field rather than a local, so the methods called in the loop
				' can read which item is current.
				For _tieIndex = 1 To _rowCount
					' The coefficient is reset on each pass so a value from the previous item is
					' not carried into the next one.
					_correlationCoefficient = GlobalSettings.EmptyValue
					ComputeSampleMeans()
					ChartHelpers.PollForCancel()

					' A new set of four WMF names is allocated for each item before the summary
					' report and the statistics table are written.
					wmfNames.AllocateWmfNames(4)
					WriteSummaryReport(wmfNames)
					ChartHelpers.PollForCancel()
					WriteStatisticsTable(wmfNames)

					' The page break is inserted only between items, so no empty page follows the
					' last one.
					If _tieIndex < _rowCount Then
						GlobalSettings.CurrentSheetFormat.ActiveFlag = -1
						AutoReportModule.HandlePageBreak(_heResult)
						GlobalSettings.CurrentSheetFormat.Anchored = 0
					End If
					ChartHelpers.PollForCancel()
				Next
			Else
				_tableFooter = StringTable.ReadString(1209194)
				GoTo L3
			End If
		Else
			_tableFooter = StringTable.ReadString(1209263)
			GoTo L3
		End If

		' The section list and settings report are built once, after all items, and only on the
		' normal path.
		AutoReportModule.ReadSectionList(0, _sectionCount, _sectionLists, _messageTexts)
		_reportForm.BuildProcSettingsReport(1, _heResult)

' L1 is the shared exit for success and for handled errors.
L1:
		AutoReportModule.RestoreOutputView(True)
		Cursor.Current = Cursors.Default
		Exit Sub

' Resume L1 clears the error state and continues at L1, so the output view is still restored after
' a failure.
L2:
		Cursor.Current = Cursors.Default
		SeriesModule.ShowErrorMessage()
		Resume L1

' L3 shows _tableFooter and returns without calling RestoreOutputView, unlike the L1 path.
L3:
		Cursor.Current = Cursors.Default
		SeriesModule.ShowFatalMessage(_tableFooter)
	End Sub

End Class

End Namespace
