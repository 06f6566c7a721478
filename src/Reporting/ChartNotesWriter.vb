' Declares the private per-instance state of a reporting class as plain fields: scalar settings
' and statistics, paired lower and upper limits, factor arrays with separate counts and last-row
' markers, and fixed-size or resizable arrays for coordinates, rulers, sections and series values.
' Numeric fields start at zero, Boolean fields at False, and string fields and arrays declared
' without bounds start as Nothing.
Namespace Reporting
Partial Friend NotInheritable Class ChartNotesWriter
	''' <summary>
	''' A Dim at class level declares a Private instance field, so each instance keeps its own copy
	''' of every value here and a new instance starts with these Doubles at 0.0.
	''' </summary>
	Dim _leftMargin As Double
	Dim _rightMargin As Double
	Dim _breakParms As Reporting2.BreakParmType
	Dim _pointTotal As Integer
	Dim _scaleMin As Double
	Dim _previousMeanTotal As Double
	Dim _lastMeanTotal As Double
	Dim _scaleRange As Double
	Dim _combinedSpreadA As Double
	Dim _sampleCount As Integer
	Dim _dataMean As Double
	Dim _binCount As Integer
	Dim _dataStdDev As Double
	Dim _dataMinimum As Double
	Dim _dataMaximum As Double
	Dim _dataSpan As Double
	Dim _dataOffset As Double
	''' <summary>
	''' This array is declared without bounds, so it stays Nothing until a ReDim or an assignment
	''' gives it elements, and indexing it before then throws a NullReferenceException.
	''' </summary>
	Dim _seriesLabels() As String
	Dim _columnCount As Integer
	Dim _rowCount As Integer
	Dim _glyphRadius As Double
	Dim _glyphSpacing As Double
	Dim _annotationX As Double
	Dim _annotationY As Double
	Dim _suffix As String
	Dim _legendWidth As Double
	Dim _legendHeight As Double
	Dim _axisLength As Double
	Dim _axisAngle As Double
	Dim _shadeAlpha As Double
	Dim _lineWidth As Double
	''' <summary>
	''' The 25 is the upper index, not the length, so this array holds 26 Doubles at indexes 0
	''' through 25. It is allocated with the instance and starts all zero.
	''' </summary>
	Dim _coordinatesX(25) As Double
	Dim _previousDerivedLimit As Double
	Dim _derivedLimit As Double
	Dim _correlationValue As Double
	Dim _combinedSpread As Double
	''' <summary>
	''' This array has the same 26-element shape as _coordinatesX, so any index from 0 to 25 is
	''' valid in both and an X and a Y value can share one index.
	''' </summary>
	Dim _coordinatesY(25) As Double
	Dim _d3Factor As Double
	Dim _curveTension As Double
	Dim _curveSmooth As Double
	Dim _fitQuality As Double
	Dim _fitResidual As Double
	Dim ValuePrecision As Integer
	Dim _groupCount2 As Integer
	Dim _groupMembership() As Integer
	Dim _groupWeight As Double
	Dim _rankOrder() As Integer
	Dim _sortedIndices() As Integer
	Dim _transformScale As Double
	Dim _combinedSigmaB As Double
	Dim _f1Factor As Double
	Dim _sigmaFactor As Double
	Dim _groupSigma As Double
	Dim _priorWeight As Double
	Dim _posteriorWeight As Double
	Dim FirstRow As Integer
	Dim _histogramWidth As Integer
	Dim ErrorMessage As String
	Dim _panel As ZENDEZO.PanelFrm
	Dim _cursor As Reporting2.HeType
	Dim _highlightIndex As Integer
	Dim _exportWidth As Integer
	Dim _exportHeight As Integer
	Dim _printCopies As Integer
	Dim _barHeights() As Double
	Dim _barWidths() As Double
	Dim _barOffsets() As Double
	Dim _scatterInput As Reporting2.ScatPlotInType
	Dim _pointIndices() As Integer
	Dim _markerShape As Integer
	Dim _markerColorIndex As Integer
	Dim CurrentIndex As Integer
	Dim _titleFontSize As Integer
	Dim LastRow As Integer
	Dim _legendFontSize As Integer
	Dim _tickLength As Double
	Dim _gridSpacing As Double
	''' <summary>
	''' Each factor array from here to _levelFactors starts as Nothing. The matching Integer counts
	''' declared further down, such as _labelVarCount and _respVarCount, are separate fields, and
	''' nothing in these declarations ties a count to its array's length.
	''' </summary>
	Dim _labelVarFactors() As Factors.FactorType
	Dim _respVarFactors() As Factors.FactorType
	Dim _subgroupVarFactors() As Factors.FactorType
	Dim _pointLabelVarFactors() As Factors.FactorType
	Dim _stageVarFactors() As Factors.FactorType
	Dim _nestedFactors() As Factors.FactorType
	Dim _keepOneVarFactors() As Factors.FactorType
	Dim _removeOneVarFactors() As Factors.FactorType
	Dim _groupingFactors() As Factors.FactorType
	Dim _rowFactors() As Factors.FactorType
	Dim _keepMultVarFactors() As Factors.FactorType
	Dim _removeMultVarFactors() As Factors.FactorType
	Dim _errorFactors() As Factors.FactorType
	Dim _levelFactors() As Factors.FactorType
	Dim _trendSlope As Double
	Dim _trendIntercept As Double
	Dim _plotMode As Integer
	Dim _residualsSeries() As Double
	Dim _fittedValues() As Double
	Dim _modelDegrees As Integer
	Dim _modelIterations As Integer
	Dim _convergenceCount As Integer
	Dim _maxIterations As Integer
	Dim _dataFilePath As String
	Dim _sampleIds() As Integer
	Dim _groupIds() As Integer
	Dim _reportPageIndex As Integer
	Dim _reportPageCount As Integer
	Dim _reportRowsPerPage As Integer
	Dim _reportColumnsPerPage As Integer
	Dim _paddingRatio As Double
	Dim _matrixOrientation As Integer
	Dim _matrixPrintMode As MatrixPrintHelpers.MatPrintType
	Dim _printFontSize As Integer
	''' <summary>
	''' These last-row Integers start at 0, which is also the first index of a zero-based array. A
	''' value of 0 on its own therefore can't show whether a last row was ever set.
	''' </summary>
	Dim _respLastRow As Integer
	Dim _subgroupLastRow As Integer
	Dim _pointLabelLastRow As Integer
	Dim _stageLastRow As Integer
	Dim _printPageNumber As Integer
	Dim _columnTitles() As String
	Dim _dataRowCount As Integer
	Dim _centerLabel As String
	Dim _baselineValue As Double
	Dim _referenceValue As Double
	Dim _keepOneLastRow As Integer
	Dim _removeOneLastRow As Integer
	Dim _sortDirection As Integer
	Dim _filterMode As Integer
	Dim _keepMultLastRow As Integer
	Dim _removeMultLastRow As Integer
	Dim _exportFormat As Integer
	Dim _colorScheme As Integer
	Dim _legendPosition As Integer
	Dim _axisPosition As Integer
	Dim _cumulativeValues() As Double
	Dim SeriesIndex As Integer
	Dim _groupCount As Integer
	Dim _labelVarCount As Integer
	Dim _timeoutMillis As Integer
	Dim _pollInterval As Integer
	Dim _bufferSize As Integer
	Dim _chunkSize As Integer
	Dim _queueLength As Integer
	Dim _lookbackCount As Integer
	Dim _respVarCount As Integer
	Dim _subgroupVarCount As Integer
	Dim _pointLabelVarCount As Integer
	Dim _stageVarCount As Integer
	Dim _endIndex As Integer
	Dim _keepOneVarCount As Integer
	Dim _removeOneVarCount As Integer
	Dim _focusIndex As Integer
	Dim _highlightCount As Integer
	Dim _keepMultVarCount As Integer
	Dim _removeMultVarCount As Integer
	Dim _selectedIndex As Integer
	Dim _lastIndex As Integer
	Dim _isDirty As Boolean
	''' <summary>
	''' The upper index 2 gives three Integers at indexes 0, 1 and 2, all starting at 0.
	''' </summary>
	Dim SeriesIndices(2) As Integer
	Dim _reserveCount As Integer
	Dim _offsetCount As Integer
	Dim _markerIndices() As Integer
	Dim _categoryIndices() As Integer
	Dim LabelIndex As Integer
	Dim PanelObjects() As Reporting2.PanelObjType
	Dim XbarPoints() As ChartParameterTypes.Xbartype
	Dim PointNotes() As String
	Dim PointTags() As String
	''' <summary>
	''' Each element of an Object array can hold a value of any type, with value types boxed. Once
	''' the array is allocated its elements start as Nothing rather than zero.
	''' </summary>
	Dim _rawValues() As Object
	Dim _sequenceOrder() As Integer
	Dim _lowerLimit As Double
	Dim _upperLimit As Double
	Dim _lowerBound As Double
	Dim _lagSteps() As Integer
	Dim _centerValue As Double
	Dim _spreadValue As Double
	Dim _skewValue As Double
	Dim _kurtosisValue As Double
	Dim _parameters As ChartParameterTypes.QCXbarParmsType
	Dim _maxGroups As Integer
	Dim _firstValue As Boolean
	''' <summary>
	''' This two-dimensional array starts as Nothing. ReDim Preserve can change only its last
	''' dimension, so the row count fixed by the first ReDim stays fixed while data must be kept.
	''' </summary>
	Dim _cellValues(,) As Object
	Dim _flagValues() As Boolean
	Dim _repeatCount As Integer
	Dim _hatchAngle As Double
	Dim _hatchSpacing As Double
	Dim _maxLimit As Double
	Dim _minLimit As Double
	Dim _fillMode As Integer
	Dim _fillLevels() As Double
	''' <summary>
	''' This is a two-dimensional Double array with no bounds yet, so it must be sized with ReDim
	''' before any element is read or written.
	''' </summary>
	Dim _factorMatrix(,) As Double
	Dim _gridWeights(,) As Double
	Dim _gridOffsetX As Double
	Dim _gridResiduals(,) As Double
	Dim _gridScaleX As Double
	Dim _gridScaleY As Double
	Dim _gridRowIndex As Integer
	Dim _gridColumnOffset As Double
	Dim _gridColumnIndex As Integer
	Dim _bandWidth As Double
	Dim _bandCount As Integer
	Dim _captionText As String
	Dim _chartTitle As String
	Dim _axisMinOffset As Double
	Dim _footerLines() As String
	''' <summary>
	''' The upper index 15 gives 16 ruler slots allocated with the instance. _rulerCount and
	''' _rulerIndex are plain Integers, so nothing here stops an index above 15 from reaching this
	''' array, which would throw an IndexOutOfRangeException.
	''' </summary>
	Dim _rulers(15) As Reporting2.RulerType
	Dim _rulerCount As Integer
	Dim _rulerIndex As Integer
	Dim _rulerOffset As Double
	Dim _rulerLengths() As Double
	Dim _rangeValues(,) As Double
	Dim _maxRangeLimit As Double
	Dim _minRangeLimit As Double
	Dim _rulerGrid(,) As Double
	Dim _rulerStep As Double
	Dim _rulerRanges(,) As Double
	Dim _rulerMinimum As Double
	Dim _rulerMaximum As Double
	Dim _rulerMidpoint As Double
	Dim _rulerSpread As Double
	Dim _rulerTotal As Integer
	''' <summary>
	''' The upper index 1 gives exactly two section entries, at indexes 0 and 1.
	''' </summary>
	Dim _sectionList(1) As Reporting2.SectionListType
	Dim _currentIndex As Integer
	Dim _rowPlotFlag As Integer
	Dim _sectionPageCount As Integer
	Dim _sigmaTable(,) As Double
	Dim _surfaceWeights(,) As Double
	Dim _surfaceResiduals(,) As Double
	Dim _standardError As Double
	Dim _scatterPlots() As LegendStructures.ScatterPlotType
	Dim _scatterTitle As String
	Dim _scatterMaker As Reporting2.ScatPlotMakeType
	Dim _scatterOffset As Double
	Dim _scatterXValues() As Double
	Dim _scatterYValues() As Double
	Dim _scatterZValues() As Double
	Dim _scatterWeights() As Double
	Dim _scatterGroups() As Integer
	Dim _scatterMinimum As Double
	Dim _scatterMaximum As Double
	Dim _columnIndex As Integer
	Dim _scatterScale As Double
	Dim _scatterShift As Double
	Dim _scatterAlpha As Double
	Dim _scatterBeta As Double
	Dim _scatterGamma As Double
	Dim _scatterDeltas() As Double
	Dim _scatterEpsilon As Double
	Dim _scatterZeta As Double
	Dim _scatterEta As Double
	Dim _scatterTheta As Integer
	Dim _limitWidth As Double
	Dim _scatterKappa As Double
	Dim _scatterLambda As Double
	Dim _scatterRanks() As Integer
	Dim _scatterMu As Double
	Dim _scatterNu As Integer
	Dim _scatterXi As Double
	Dim _scatterOmicron As Integer
	Dim _factorLevels() As Factors.FactorType
	Dim _varInfo As AppEnums.VarInfoType
	Dim _valueItems() As Values.ValueType
	Dim _valueRecords() As Values.ValueType
	Dim Captions() As String
	Dim _rowNotes() As String
	Dim _valueMean As Double
	Dim _valueStdDev As Double
	Dim _valueMedian As Double
	Dim _valueRange As Double
	Dim _valueSkew As Double
	Dim _valueKurtosis As Double
	Dim _valueMatrix(,) As Double
	Dim _centerValues(,) As Double
	Dim _valueWeights(,) As Double
	Dim _valueOffset As Integer
	Dim _valueSeries() As Double
	Dim _valueScale As Double
	Dim _objectRows() As Object
	Dim _objectCount As Integer
	Dim _objectWeight As Double
	Dim _lowerExtreme As Double
	Dim _objectNoise As Double
	Dim _objectFloor As Double
	Dim _auxiliaryRows() As Object
	Dim _auxiliaryCells() As Object
	Dim _auxiliaryValues() As Double
	Dim _auxiliaryWeights() As Double
	Dim LabelValues() As String
	Dim _auxiliaryTitles() As String
	Dim _auxiliaryNote As String
	Dim _auxiliaryLevel As Double
	Dim _auxiliaryData() As Object
	Dim _auxiliaryBias As Double
	Dim _auxiliaryScale As Double
	Dim _auxiliaryDeltas() As Double
	Dim _auxiliaryOffsets() As Double
	Dim _auxiliaryShift As Double
	''' <summary>
	''' The upper index 9 gives ten Doubles at indexes 0 through 9, all zero at construction. The
	''' single _auxiliaryRate just below is a separate field and is not linked to any element of
	''' this array.
	''' </summary>
	Dim _auxiliaryRates(9) As Double
	Dim _auxiliaryRate As Double
	Dim _auxiliaryLimit As Double
	Dim _auxiliaryCap As Double
	Dim SubgroupCount As Integer
	Dim Footnote As String
	Dim _auxiliaryIndex As Integer
	Dim _auxiliaryTotal As Integer
End Class
End Namespace
