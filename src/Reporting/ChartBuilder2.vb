Namespace Reporting
	Partial Friend NotInheritable Class ChartBuilder2
		''' <summary>
		''' Every field here lives as long as the instance. Numeric fields start at zero, Booleans
		''' at False, and strings and arrays declared with empty parentheses at Nothing. Code that
		''' reads one before it is assigned gets those defaults.
		''' </summary>
		Private _plotLeft As Double '2P Input
		Private _plotTop As Double ' 2P n input
		Private _breakParams As Reporting2.BreakParmType ' 3P breakdown on what to enter for variance
		Private _breakCount As Integer ' 3P last i (count of digits after decimal to be printed)
		Private _axisMinX As Double ' 4P x input
		Private PrevRangeLow As Double ' 4P n input
		Private RangeLowBound As Double ' 5P Input
		Private EstimatedSigma As Double ' 5P n input
		Private UpperSigmaSum As Double ' 6P 2 c input
		Private _decimalPlaces As Integer ' 6P 2 n input
		Private CenterValue As Double ' 9P x input
		Private _gridLineCount As Integer ' 9P n input
		Private _labelOffsetX As Double ' 10P x input
		Private _labelOffsetY As Double ' 10P n input
		Private _barWidth As Double ' 13P RSE Input
		Private _barGap As Double ' 13P df Input
		Private _lineThickness As Double ' 13P T Input
		Private _columnTitles() As String ' 16P content
		Private _rowCount As Integer ' 16P title lines
		Private _columnCount As Integer ' 16P content lines
		Private _cellWidth As Double ' mean
		Private _cellHeight As Double ' variance
		Private _marginTop As Double ' standard error
		Private _marginBottom As Double ' sum
		Private _reportTitle As String ' message
		Private _xOrigin As Double ' observed power
		Private _yOrigin As Double ' Observed power for two samples
		Private _legendX As Double ' RSE
		Private _legendY As Double ' t
		Private _legendWidth As Double ' beta
		Private _legendHeight As Double ' df
		''' <summary>
		''' The upper bound is 25, so this holds 26 values at indices 0 through 25. Loops counting
		''' from 1 leave index 0 unused but still allocated.
		''' </summary>
		Private DfTable(25) As Double ' tcrit for first sample
		Private MeanTerm As Double
		Private SubgroupMean As Double ' tcrit for slope for first sample
		Private StdDevTerm As Double ' Alpha Divided
		Private PrimaryStdErr As Double ' N Minus 1
		''' <summary>
		''' This has the same bound as DfTable, 26 entries, so the two can be walked with one index.
		''' </summary>
		Private CountMeans(25) As Double ' Second Sample
		Private SampleSizeD As Double
		Private CountMultiplier As Double
		Private _d3Factor As Double
		Private _minValue As Double
		Private _maxValue As Double
		Private ValuePrecision As Integer ' 17P as
		Private _degreesOfFreedom As Integer ' 17P b
		''' <summary>
		''' This stays Nothing until a ReDim sizes it. UBound or For Each on it before then throws
		''' rather than returning an empty range.
		''' </summary>
		Private _groupIndices As Integer() ' 17P Key Positions array
		Private _confidenceLevel As Double ' 2.0 2 pop
		Private _rowOrder As Integer() ' 18P
		Private _columnOrder As Integer() ' 18P
		Private _chiSquare As Double ' 18P
		Private SecondaryWidth As Double ' 18P
		Private F1Factor As Double ' 18P
		Private SecondaryMultiplierOne As Double ' 18P
		Private SecondarySigma As Double ' 18P
		Private PrimaryRange As Double ' 18P
		Private SecondaryRange As Double ' 18P
		Private _firstRow As Integer ' 18P span
		Private _maxIterations As Integer ' 18P decimals
		Private _errorMessage As String ' 18P delta
		Private _panel As ZENDEZO.PanelFrm ' 18P to create only one report
		Private _heSettings As Reporting2.HeType ' 18P Pop 2 Hypothesis Test Type
		Private _panelIndex As Integer ' 18P Panel Width
		Private _sectionIndex As Integer ' 18P Panel Height
		Private _rulerIndex As Integer ' 18P JJ loop variable
		Private _objectCount As Integer ' 18P Sum
		Private _meanVector() As Double ' 20P
		Private _stdVector() As Double ' 20P
		Private _weightVector() As Double ' 20P
		Private _scatterInput As Reporting2.ScatPlotInType 'var.c.vb Enumation screens
		Private _pointGroups() As Integer ' 18P
		Private _pointCount As Integer ' 18P
		Private _xColumn As Integer ' 18P
		Private _index As Integer ' 18P
		Private _zColumn As Integer ' 18P
		Private _groupCount As Integer ' 18P
		Private _levelCount As Integer ' 18P
		Private _lowerLimit As Double ' 18P
		Private _upperLimit As Double ' 18P
		Private _labelVarFactors() As Factors.FactorType ' 18P Panel Factors
		Private _respVarFactors() As Factors.FactorType ' 18P Lists Settings
		Private _subgroupVarFactors() As Factors.FactorType ' 18P Lists Settings
		Private _pointLabelVarFactors() As Factors.FactorType ' 18P Lists Settings
		Private _stageVarFactors() As Factors.FactorType ' 18P Lists Settings
		Private _nestedFactors() As Factors.FactorType ' 18P Lists Settings
		Private _keepOneVarFactors() As Factors.FactorType ' 18P Lists Settings
		Private _removeOneVarFactors() As Factors.FactorType ' 18P Lists Settings
		Private _covariateFactors() As Factors.FactorType ' 18P Lists Settings
		Private _randomFactors() As Factors.FactorType ' 18P Lists Settings
		Private _keepMultVarFactors() As Factors.FactorType ' 18P Lists Settings
		Private _removeMultVarFactors() As Factors.FactorType ' 18P Lists Settings
		Private _weightFactors() As Factors.FactorType ' 18P Lists Settings
		Private _blockingFactors() As Factors.FactorType ' 18P Lists Settings
		Private _ratioValue As Double ' 18P
		Private _offsetValue As Double ' 18P
		Private _reportMode As Integer ' 18P
		Private _fitValues() As Double ' 18P
		Private _errorValues() As Double ' 18P
		Private _startRow As Integer
		Private _endRow As Integer
		Private _startColumn As Integer
		Private _endColumn As Integer
		Private _fileName As String ' 18P
		Private _highlightRows() As Integer ' 18P
		Private _highlightColumns() As Integer ' 18P
		Private _decimalDigits As Integer
		Private _fontSize As Integer
		Private _lineSpacing As Integer ' inames
		Private _pageNumber As Integer
		Private _cutoffValue As Double
		Private _colorIndex As Integer
		Private _matPrintSettings As MatrixPrintHelpers.MatPrintType
		Private _printCopies As Integer ' PP
		Private _respLastRow As Integer ' popn
		Private _subgroupLastRow As Integer
		Private _pointLabelLastRow As Integer
		Private _stageLastRow As Integer
		Private _footerHeight As Integer
		Private _footerLabels() As String ' pnames()
		Private SubgroupCounter As Integer ' test Observation
		Private _sheetName As String
		Private _minPlotValue As Double
		Private _maxPlotValue As Double
		Private _keepOneLastRow As Integer
		Private _removeOneLastRow As Integer
		Private _groupSpacing As Integer
		Private _tickCount As Integer
		Private _keepMultLastRow As Integer
		Private _removeMultLastRow As Integer
		Private _binCount As Integer
		Private _barCount As Integer
		Private _seriesCount As Integer
		Private _seriesIndex As Integer
		Private _seriesValues() As Double
		Private _currentIndex As Integer
		Private LastSubgroupIndex As Integer
		Private _labelVarCount As Integer
		Private _selectedIndex As Integer
		Private _hoverIndex As Integer
		Private _dragIndex As Integer
		Private _dropIndex As Integer
		Private _zoomLevel As Integer
		Private _scrollOffset As Integer
		Private _respVarCount As Integer
		Private _subgroupVarCount As Integer
		Private _pointLabelVarCount As Integer
		Private _stageVarCount As Integer
		Private _scaleY As Integer
		Private _keepOneVarCount As Integer
		Private _removeOneVarCount As Integer
		Private _offsetX As Integer
		Private _offsetY As Integer
		Private _keepMultVarCount As Integer
		Private _removeMultVarCount As Integer
		Private _layoutMode As Integer
		Private _renderMode As Integer
		Private IsValidSample As Boolean
		''' <summary>
		''' The bound 2 gives three slots, indices 0, 1 and 2.
		''' </summary>
		Private _cellOrder(2) As Integer
		Private _activeRow As Integer 'mi
		Private _activeColumn As Integer 'ni
		Private _rowSelection() As Integer 'spans()
		Private _columnSelection() As Integer 'popn()
		Private _labelIndex As Integer
		Private _panelObjects() As Reporting2.PanelObjType
		Private XbarTypeArray() As ChartParameterTypes.Xbartype
		Private _rowLabels() As String
		Private _columnLabels() As String
		''' <summary>
		''' Elements are Object, so numbers stored here are boxed. Reading them back as Double or
		''' Integer needs a conversion, which throws if the stored value is not numeric.
		''' </summary>
		Private _cellValues() As Object
		Private _cellCounts() As Integer
		Private _gridOriginX As Double
		Private _gridOriginY As Double
		Private LowerLimit As Double
		Private _gridIndices() As Integer
		Private _chartMinX As Double
		Private _chartMinY As Double
		Private _chartMaxX As Double
		Private UpperLimit As Double
		Private _parameters As ChartParameterTypes.QCXbarParmsType
		Private MaxRowIndex As Integer ' spcn
		Private FirstRowPending As Boolean
		Private _cellFlags() As Boolean
		Private _flagCount As Integer
		Private _shiftValue As Double
		Private _trimValue As Double
		''' <summary>
		''' This and MinLowerLimit both start at 0 rather than at extreme values. A running maximum
		''' or minimum built on them must seed them from the first value, or an all-negative or
		''' all-positive series is clipped at 0.
		''' </summary>
		Private MaxUpperLimit As Double
		Private MinLowerLimit As Double
		Private _modeIndex As Integer
		Private _coefficientValues() As Double
		Private CenterFactors(,) As Double
		Private _correlationMatrix(,) As Double
		Private _tStatistic As Double
		Private _designMatrix(,) As Double
		Private _chiStatistic As Double
		Private _fStatistic As Double
		Private _dfNumerator As Integer
		''' <summary>
		''' This is Double while the numerator count is Integer, so a fractional denominator degree
		''' of freedom is kept without rounding.
		''' </summary>
		Private _dfDenominator As Double
		Private _sampleCountA As Integer
		Private _meanA As Double
		Private CurrentRow As Integer
		Private _labelA As String
		Private _chartTitle As String
		Private _meanB As Double
		Private _messages() As String
		''' <summary>
		''' The bound 15 gives 16 ruler slots, indices 0 through 15. _rulerCount tracks how many are
		''' in use, and it must stay at or below 16 to avoid an index error.
		''' </summary>
		Private _rulers(15) As Reporting2.RulerType
		Private _rulerCount As Integer
		Private _tickIndex As Integer
		Private _tickValue As Double
		Private _tickPositions() As Double
		Private CenterFactorsAlt(,) As Double
		Private MaxUpperLimitLog As Double
		Private MinLowerLimitAlt As Double
		Private _projectionMatrix(,) As Double
		Private _lambdaValue As Double
		Private _hessianMatrix(,) As Double
		Private _gradientValue As Double
		Private _logLikelihood As Double
		Private _aicValue As Double
		Private _bicValue As Double
		Private _rulerCount2 As Integer
		''' <summary>
		''' The bound 1 gives exactly two section lists, indices 0 and 1.
		''' </summary>
		Private _sectionLists(1) As Reporting2.SectionListType
		Private CurrentIndex As Integer ' rowcnt
		Private _sectionEnd As Integer
		Private _sectionStep As Integer
		Private ScaleFactors(,) As Double
		Private _inverseMatrix(,) As Double
		Private _residualMatrix(,) As Double
		Private _sigmaValue As Double
		Private _scatterPlots() As LegendStructures.ScatterPlotType
		Private _scatterTitle As String
		Private _scatterBuilder As Reporting2.ScatPlotMakeType
		Private _scatterWeight As Double
		Private _xValues() As Double
		Private _yValues() As Double
		Private _zValues() As Double
		Private _predictedValues() As Double
		Private _outlierIndices() As Integer
		Private _outlierThreshold As Double
		Private _leverageValue As Double
		Private ColumnIndex As Integer
		Private _cooksDistance As Double
		Private _dffitsValue As Double
		Private _dfbetaValue As Double
		Private _vifValue As Double
		Private _toleranceValue As Double ' Interval ends
		Private _standardizedResiduals() As Double  ' F min prob
		Private _durbinWatsonValue As Double
		Private _breuschPaganValue As Double
		Private _jarqueBeraValue As Double
		Private _normalityTestIndex As Integer
		Private _limitDelta As Double
		Private _andersonValue As Double
		Private _kolmogorovValue As Double
		Private _runLengths() As Integer
		Private _runsValue As Double
		Private _sampleRunCount As Integer
		Private _meanDifference As Double
		Private _pairCount As Integer
		Private _allFactors() As Factors.FactorType
		Private _varInfo As AppEnums.VarInfoType
		Private _valueLevels() As Values.ValueType
		Private _valueLabels() As Values.ValueType
		Private _factorNames() As String
		Private _levelNames() As String
		Private _alphaLevel As Double
		Private _betaLevel As Double
		Private _powerValue As Double
		Private _nullMean As Double
		Private _altMean As Double
		Private _standardError As Double
		Private _contrastMatrix(,) As Double
		Private _meanTable(,) As Double
		Private _errorMatrix(,) As Double
		Private _matrixRank As Integer
		Private _rowTotals() As Double
		Private _grandTotal As Double
		''' <summary>
		''' Like _cellValues, entries are Object and may hold Nothing. Each entry needs a check
		''' before conversion.
		''' </summary>
		Private _rawData() As Object
		Private _dataCount As Integer
		Private _minimumDetectable As Double
		Private _maximumDetectable As Double
		Private _averageRunLength As Double
		Private _varianceRatio As Double
		Private _dataRecords() As Object
		Private _recordLabels() As Object
		Private _binEdges() As Double
		Private _binCounts() As Double
		Private _categoryNames() As String
		Private _categoryCodes() As String
		Private _formulaText As String
		Private _weightSum As Double
		Private _customValues() As Object
		Private MaxUpperBound As Double
		Private MinLowerBound As Double
		Private _lowerBounds() As Double
		Private _upperBounds() As Double
		Private _stepSize As Double
		''' <summary>
		''' The bound 9 gives ten starting values, indices 0 through 9. They are zero until
		''' assigned, so an unset start is 0, not missing.
		''' </summary>
		Private _startValues(9) As Double
		Private _convergenceTolerance As Double
		Private _stepTolerance As Double
		Private _objectiveValue As Double
		''' <summary>
		''' VB checks Integer overflow by default. Counting past 2,147,483,647 throws
		''' OverflowException instead of wrapping.
		''' </summary>
		Private _evaluationCount As Integer
		' iptr
		Private _exportFormat As String
		' Static Begin, History and Option variables
		Private _retryCount As Integer
		Private _timeoutSeconds As Integer
	End Class

End Namespace
