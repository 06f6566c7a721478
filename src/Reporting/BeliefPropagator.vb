' Drives the output of one report. BuildReport clears the active flag on the current sheet format,
' writes an opening line to the notes box, then checks a fixed series of integer flags. For each
' nonzero flag it either calls WriteSection or WritePlotSection with a numeric code first stored
' in TypeCode, or calls WriteSelection or WriteAppendix directly. Three further flags each set
' PlotType, _activeSection, ObjectIndex and SelectedIndex, then call PlotAllColumnPairs with one
' count-and-title pair. It ends by calling AutoReportModule.SyncState once for each of the title,
' notes and summary counts that is above zero.
Namespace Reporting
Partial Friend NotInheritable Class BeliefPropagator


#Region " Class Data "

	Dim _leftMargin As Double
	Dim SelectedSection As Integer
	Dim WriteDetail As Integer
	Dim MaxAllowedDeficit As Double
	Dim _bottomMargin As Double
	Dim _rightMargin As Double
	Dim BestVariableNo As Integer
	Dim BestSection As Integer
	Dim _coefficientsTable(,) As Double
	Dim _breakParameter As Reporting2.BreakParmType
	Dim _xOffset As Double
	Dim _yOffset As Double
	Dim _scaleFactor As Double
	Dim _labelWidth As Double
	Dim Ratio As Double
	Dim _cellFlags(,) As Integer
	Dim _columnIndex As Integer
	Dim GroupNames() As String
	Dim _columnMap() As Integer
	Dim _minValue As Double
	Dim _maxValue As Double
	Dim _stepValue As Double
	Dim _currentLabel As String
	Dim _tolerance As Double
	Dim _columnCount As Integer
	Dim _columnOffset As Integer
	Dim _meanValue As Double
	Dim _columnTitles() As String
	Dim _deviation As Double
	Dim CapacityMatrix(,) As Double
	Dim _intercept As Double
	Dim Demand() As Double
	Dim _covariance(,) As Double
	Dim FlowMatrix(,) As Double
	Dim _variance As Double
	Dim _expectedMatrix(,) As Double
	Dim _rightMatrix(,) As Double
	Dim _threshold As Double
	Dim _precision As Double
	Dim Zero As Integer
	Dim _xMin As Double
	Dim _xMax As Double
	Dim _divisor As Double
	Dim _normalizer As Double
	Dim RowKeys() As Integer
	Dim _currentPage As Integer
	Dim _scores() As Double
	Dim _selectedItem As Object
	Dim _zScore As Double
	Dim _matrix(,) As Double
	Dim Efficiency As Double
	Dim _sumSquares As Double
	Dim _stdError As Double
	Dim Throughput As Double
	Dim Temperature As Double
	Dim _itemCount As Integer
	Dim _tableIndex As Integer
	Dim _sectionIndex As Integer
	Dim _headerText As String
	Dim BestEfficiency As Double
	Dim _height As Double
	''' <summary>
	''' Form whose RichTextBox_Notes receives progress lines. BuildReport uses it at the start and
	''' before each column-pair plot, so it must be assigned before BuildReport runs.
	''' </summary>
	Dim _panelForm As ZENDEZO.PanelFrm
	Dim AvailableEnergy As Double
	Dim _headerRows As Integer
	Dim _footerRows As Integer
	Dim _tableCells(,) As Object
	Dim GroupIndex As Integer
	Dim _sectionStart As Integer
	Dim _gapWidth As Double
	''' <summary>
	''' BuildReport sets its FirstSectionTitle member to 1 before every SyncState call, so each of
	''' the up to three calls starts from 1 whatever the previous call left there.
	''' </summary>
	Dim ExchangerType As Reporting2.HeType
	Dim SectionIndex As Integer
	Dim _rowSpacing As Integer
	Dim ColumnIndex As Integer
	Dim RowIndex2 As Integer
	Dim _fontSize As Integer
	Dim _baseRow As Integer
	Dim _labelFontSize As Integer
	Dim _legendIndex As Integer
	Dim _seriesCount As Integer
	Dim _pointCount As Integer
	Dim _groupIndex As Integer
	Dim _colorIndex As Integer
	Dim _scatterPlotInput As Reporting2.ScatPlotInType
	''' <summary>
	''' Set together with ObjectIndex to consecutive pairs before each PlotAllColumnPairs call:
	''' 64/65 for plot type 1, 68/69 for type 2, and 132/133 for type 3.
	''' </summary>
	Dim SelectedIndex As Integer
	Dim _activeFlags() As Integer
	Dim _colIndex As Integer
	Dim _gridCount As Integer
	Dim _axisIndex As Integer
	Dim _labelCount As Integer
	Dim _decimalDigits As Integer
	Dim _innerIndex As Integer
	Dim RowCount As Integer
	Dim _topIndex As Integer
	Dim _bottomIndex As Integer
	Dim RowIndex As Integer
	Dim _dotCount As Integer
	Dim AdjustedCost As Double
	Dim _axisTicks() As Double
	Dim YColumn As Integer
	Dim XColumn As Integer
	Dim _gradientMatrix(,) As Double
	Dim RecordCount As Integer
	Dim _pageMarginBottom As Integer
	Dim _pageMarginLeft As Integer
	Dim _pageMarginRight As Integer
	Dim _pageWidthPx As Integer
	Dim BestEfficiencyValue As Double
	Dim MinimumCost As Double
	Dim _headerFontStyle As Integer
	Dim _footerFontStyle As Integer
	Dim _indentLevel As Integer
	Dim _bestIndex As Integer
	Dim Mode As Integer
	Dim _designMatrix(,) As Double
	Dim Status As Integer
	Dim _colCount As Integer
	Dim _maxPage As Integer
	Dim _startPage As Integer
	Dim _endPage As Integer
	Dim _matrixPrintType As MatrixPrintHelpers.MatPrintType
	Dim _scaleX As Double
	Dim _printCopies As Integer
	Dim _paperWidth As Double
	Dim ElementCounts() As Integer
	Dim _offset As Double
	Dim ActiveCount As Integer
	''' <summary>
	''' Set to GroupCount for plot types 1 and 2, but to _minDim for type 3.
	''' </summary>
	Dim _activeSection As Integer
	Dim _tableRowIndex As Integer
	Dim _minDim As Integer
	Dim GroupCount As Integer
	Dim SelectedCount As Integer
	Dim _sectionGroup As Integer
	Dim DetailLevel As Integer
	''' <summary>
	''' Each of these three counts goes to PlotAllColumnPairs with its matching title array. When
	''' the count is above zero, it also goes to SyncState. A count of zero or below skips SyncState
	''' for that group.
	''' </summary>
	Dim _titleSectionCount As Integer
	Dim _notesSectionCount As Integer
	Dim _summarySectionCount As Integer
	Dim _appendixCount As Integer
	Dim SectionCount As Integer
	Dim _activeCount As Integer
	Dim PanelObjects() As Reporting2.PanelObjType
	Dim PlotRecords() As Calculation.PlotRecord
	Dim NumRows As Integer
	Dim _itemOrder() As Integer
	Dim _itemWeight As Double
	Dim _itemScale As Double
	Dim _itemGroups() As Integer
	''' <summary>
	''' Takes the value 1, 2 or 3 in BuildReport, one value per column-pair block.
	''' </summary>
	Dim PlotType As Integer
	Dim _mode As Integer
	Dim _scales() As Double
	Dim _titleText As String
	Dim _footerText As String
	Dim _leftOffset As Double
	Dim Residual As Double
	Dim SecondaryLoad As Double
	Dim BestResidual As Double
	Dim _innerPadding As Double
	Dim _outerPadding As Double
	Dim _columnStart As Integer
	Dim _columnEnd As Integer
	Dim _rowStart As Integer
	Dim _firstColumn As Integer
	Dim _cellIndex As Integer
	Dim _cellCount As Integer
	Dim _tableOffset As Integer
	Dim LabelText As Integer
	Dim _columnNames() As String
	Dim _rowNames() As String
	Dim _rowHeights() As Integer
	Dim _headerLineCount As Integer
	Dim _footerLineCount As Integer
	Dim _rulerStart As Double
	Dim Fraction As Double
	Dim Percentage As Double
	Dim BestFraction As Double
	Dim Slack As Double
	''' <summary>
	''' BuildReport reads entries 81, 82, 83 and 93 and passes the whole array to SyncState, so the
	''' array must have at least 94 elements when BuildReport runs.
	''' </summary>
	Dim _messages() As String
	''' <summary>
	''' Codes 1 to 12 precede WriteSection calls, and codes 13 to 17 precede WritePlotSection calls.
	''' TypeCode is assigned just before each of those calls and is passed as no argument.
	''' </summary>
	Dim TypeCode As Integer
	''' <summary>
	''' Declared with upper bound 16, so it holds 17 elements, indices 0 through 16.
	''' </summary>
	Dim _rulers(16) As Reporting2.RulerType
	Dim _accumulator As Double
	Dim ObjectIndex As Integer
	Dim Values() As Double
	Dim _markerY As Double
	Dim SectionCategory As Integer
	''' <summary>
	''' Upper bound 1 gives two elements, indices 0 and 1.
	''' </summary>
	Dim Sections(1) As Reporting2.SectionListType
	''' <summary>
	''' These flags act as booleans, and any nonzero value enables the part. The order in which the
	''' parts are written comes from BuildReport, not from the order of these declarations.
	''' </summary>
	Dim _hasSectionNotes As Integer
	Dim _hasTitleSection As Integer
	Dim _hasNotesSection As Integer
	Dim _hasSummarySection As Integer
	Dim _hasAppendix As Integer
	Dim _hasFootnotes As Integer
	Dim _hasTable As Integer
	Dim _hasChart As Integer
	Dim _hasColumnLabels As Integer
	Dim _hasRowLabels As Integer
	Dim _hasMainTitle As Integer
	Dim _hasSubtitle As Integer
	Dim _hasHeader As Integer
	Dim _hasFooter As Integer
	Dim _hasPageBreak As Integer
	Dim _hasMatrixOutput As Integer
	Dim _hasScatterOutput As Integer
	Dim _hasRuler As Integer
	Dim _hasLegend As Integer
	Dim _hasSelection As Integer
	Dim _hasSummary As Integer
	Dim _hasSignature As Integer
	Dim _hasWatermark As Integer
	Dim _scatterPlots() As LegendStructures.ScatterPlotType
	Dim _plotTitle As String
	Dim _scatterPlotMaker As Reporting2.ScatPlotMakeType
	Dim _plotScale As Double
	Dim _plotOffset As Double
	Dim _matrixU(,) As Double
	Dim _inputMatrix(,) As Double
	Dim _plotAlpha As Double
	Dim AdjustmentPending As Integer
	Dim _plotLegendHeight As Integer
	Dim _plotGridCount As Integer
	Dim HeaderWritten As Integer
	Dim _plotTickSize As Double
	Dim _plotFlags As Short
	Dim _plotOriginX As Double
	Dim _plotOriginY As Double
	Dim _plotMatrix(,) As Double
	Dim _inverseMatrix(,) As Double
	Dim _covarianceMatrix(,) As Double
	Dim _selectedValue As Object
	Dim _rowIndex As Integer
	Dim _columnIndex2 As Integer
	Dim _opacity As Double
	Dim _rotation As Double
	Dim _pageHeight As Integer
	Dim LabelSet As Integer
	Dim _indexMap() As Integer
	Dim OutputEnabled As Integer
	Dim ReportMode As Integer
	Dim SectionTitle As String
	Dim GroupLabel As String
	Dim ValueRecords() As Reporting.Values.ValueType
	Dim _alpha As Double
	Dim _beta As Double
	Dim _gamma As Double
	Dim _sectionLabels() As String
	Dim _sectionTitles() As String
	Dim _notesTitles() As String
	Dim _summaryTitles() As String
	Dim _currentValue2 As Double
	Dim _maxWeight As Double
	Dim _meanWeight As Double
	Dim _rowNorm As Double
	Dim _weightValues() As Double
	Dim _residualValues() As Double
	Dim CellObjects() As Object
	Dim _pageLabel As String
	Dim _pageCursor As Integer
	Dim _currentValue As Double
	Dim SectionNames() As String
	Dim Factors() As Reporting.Factors.FactorType
	Dim _selectedFactor As Object
	Dim _factorScores() As Double
	Dim _factorLoading As Double
	Dim _beliefs() As Double
	Dim _factorWeights() As Double
	Dim RowObjects() As Object
	Dim _factorLabel As String
	Dim _secondaryFactors() As Reporting.Factors.FactorType
	Dim _residualSum As Double
	Dim _residualMean As Double

#End Region

	''' <summary>
	''' Writes each enabled report part in a fixed order. Turning a flag on or off adds or removes
	''' that part without changing the order of the others.
	''' </summary>
	Private Sub BuildReport()

		' Cleared before any output, so the sheet format starts each report inactive.
		GlobalSettings.CurrentSheetFormat.ActiveFlag = 0
		' Opening notes line, written before any section.
		StyleMapper.AppendLine(_panelForm.RichTextBox_Notes, _messages(93))

		' For example, with only _hasHeader and _hasTable set, WriteSection runs twice: first with
		' TypeCode 1, then with TypeCode 12.
		If _hasMainTitle <> 0 Then
			TypeCode = 6
			WriteSection()
		End If

		If _hasLegend <> 0 Then
			TypeCode = 11
			WriteSection()
		End If

		If _hasHeader <> 0 Then
			TypeCode = 1
			WriteSection()
		End If

		If _hasSectionNotes <> 0 Then
			TypeCode = 9
			WriteSection()
		End If

		If _hasSignature <> 0 Then
			TypeCode = 2
			WriteSection()
		End If

		' Neither WriteSelection here nor WriteAppendix below sets TypeCode first. TypeCode still
		' holds the last code assigned above, or its earlier value if no block before this one
		' ran.
		If _hasSelection <> 0 Then
			WriteSelection()
		End If

		If _hasChart <> 0 Then
			TypeCode = 8
			WriteSection()
		End If

		If _hasPageBreak <> 0 Then
			TypeCode = 7
			WriteSection()
		End If

		If _hasTable <> 0 Then
			TypeCode = 12
			WriteSection()
		End If

		' From here, codes 13 and 14 go to WritePlotSection instead of WriteSection.
		If _hasSubtitle <> 0 Then
			TypeCode = 13
			WritePlotSection()
		End If

		If _hasFooter <> 0 Then
			TypeCode = 14
			WritePlotSection()
		End If

		' Appendix output falls between the plot-section codes 13/14 and the later section codes
		' 3, 10, 4 and 5.
		If _hasAppendix <> 0 Then
			WriteAppendix()
		End If

		If _hasTitleSection <> 0 Then
			TypeCode = 3
			WriteSection()
		End If

		If _hasFootnotes <> 0 Then
			TypeCode = 10
			WriteSection()
		End If

		If _hasRuler <> 0 Then
			TypeCode = 4
			WriteSection()
		End If

		If _hasSummary <> 0 Then
			TypeCode = 5
			WriteSection()
		End If

		' Codes 15 to 17 close out the plot-section calls before the column-pair plots.
		If _hasRowLabels <> 0 Then
			TypeCode = 15
			WritePlotSection()
		End If

		If _hasScatterOutput <> 0 Then
			TypeCode = 16
			WritePlotSection()
		End If

		If _hasSummarySection <> 0 Then
			TypeCode = 17
			WritePlotSection()
		End If

		' Each column-pair block logs one message, then sets all four shared fields before
		' calling. PlotAllColumnPairs gets only the count and title array as arguments, so the
		' fields must be set first.
		If _hasColumnLabels <> 0 Then
			StyleMapper.AppendLine(_panelForm.RichTextBox_Notes, _messages(81))
			PlotType = 1
			_activeSection = GroupCount
			ObjectIndex = 64
			SelectedIndex = 65
			PlotAllColumnPairs(_titleSectionCount, _sectionTitles)
		End If

		If _hasMatrixOutput <> 0 Then
			StyleMapper.AppendLine(_panelForm.RichTextBox_Notes, _messages(82))
			PlotType = 2
			_activeSection = GroupCount
			ObjectIndex = 68
			SelectedIndex = 69
			PlotAllColumnPairs(_notesSectionCount, _notesTitles)
		End If

		If _hasNotesSection <> 0 Then
			StyleMapper.AppendLine(_panelForm.RichTextBox_Notes, _messages(83))
			' Unlike the two blocks above, this block takes _activeSection from _minDim rather
			' than GroupCount.
			_activeSection = _minDim
			PlotType = 3
			ObjectIndex = 132
			SelectedIndex = 133
			PlotAllColumnPairs(_summarySectionCount, _summaryTitles)
		End If

		' The three SyncState calls share the constants 97, 84 and 12, and differ only in count,
		' string-table id and title array. A group whose count is zero is skipped even if its plot
		' block ran above.
		If _titleSectionCount > 0 Then
			ExchangerType.FirstSectionTitle = 1
			' The shared message, ruler, section and exchanger state is passed in full on each
			' call. With all three counts positive, SyncState runs three times in title, notes,
			' summary order.
			AutoReportModule.SyncState(_titleSectionCount, StringTable.ReadString(1050003), 97, 84, 12, _sectionTitles, SectionCategory, _messages, _rulers, Sections, ExchangerType)
		End If

		If _notesSectionCount > 0 Then
			ExchangerType.FirstSectionTitle = 1
			' Same call as above, but for the notes titles with a different string-table id.
			AutoReportModule.SyncState(_notesSectionCount, StringTable.ReadString(1050068), 97, 84, 12, _notesTitles, SectionCategory, _messages, _rulers, Sections, ExchangerType)
		End If

		If _summarySectionCount > 0 Then
			ExchangerType.FirstSectionTitle = 1
			' Last sync; after it BuildReport returns with TypeCode, PlotType and the index fields
			' holding the values from the last block that ran.
			AutoReportModule.SyncState(_summarySectionCount, StringTable.ReadString(1050115), 97, 84, 12, _summaryTitles, SectionCategory, _messages, _rulers, Sections, ExchangerType)
		End If

	End Sub


End Class
End Namespace
