' Holds the per-instance working state of a Friend, NotInheritable, Partial class as private
' fields. The fields cover scalar values, counters, labels and arrays, with types drawn from
' Reporting2, Factors, ChartParameterTypes, LegendStructures, MatrixPrintHelpers, AppEnums, Values
' and ZENDEZO. Because a class-level Dim is Private, only code of this class can read or change
' them, and each instance has its own copy. No field has an initializer, so every one starts at
' its type's default: 0 for numbers, False for Boolean, and Nothing for strings, object references
' and arrays declared without bounds.
Namespace Reporting
Partial Friend NotInheritable Class BarChartReport

#Region "Class Reports"
	''' <summary>
	''' ValueE and ValueF, like the other Double fields, hold 0.0 until some method of the class
	''' assigns them.
	''' </summary>
	Dim ValueE As Double
	Dim ValueF As Double
	Dim _breakParameters As Reporting2.BreakParmType
	Dim _sampleSize As Integer
	Dim _meanValue As Double
	Dim _standardDeviation As Double
	Dim _lowerLimit As Double
	Dim _upperLimit As Double
	Dim _adjustedStdDev As Double
	''' <summary>
	''' RowCount is a separate field from _rowCount. VB identifiers ignore case, so only the leading
	''' underscore keeps the two names apart. Renaming either one so they match would be a
	''' duplicate-declaration compile error.
	''' </summary>
	Dim RowCount As Integer
	Dim _scaleFactor As Double
	Dim _rowCount As Integer
	Dim _axisStart As Double
	Dim _axisEnd As Double
	Dim _tickInterval As Double
	Dim FirstValue As Double
	Dim Threshold As Double
	''' <summary>
	''' Arrays declared without bounds, such as _columnLabels, are Nothing until assigned or
	''' ReDim'd. Reading Length or an element before then throws a NullReferenceException.
	''' </summary>
	Dim _columnLabels As String()
	Dim _columnCount As Integer
	Dim _groupCount As Integer
	Dim _titleHeight As Double
	Dim _labelWidth As Double
	Dim _plotWidth As Double
	Dim _plotHeight As Double
	Dim StatusLabel As String
	Dim SecondValue As Double
	Dim _lowerControlLimit As Double
	Dim _centerLine As Double
	Dim _sigmaMultiplier As Double
	Dim _sigmaValue As Double
	Dim _shiftValue As Double
	''' <summary>
	''' A declared upper bound of 25 allocates 26 elements, indexes 0 through 25, all 0.0 when the
	''' instance is constructed. A later ReDim without Preserve would reallocate the array and reset
	''' every element to 0.0.
	''' </summary>
	Dim _subgroupMeans(25) As Double
	Dim _minRange As Double
	Dim _maxRange As Double
	Dim _rangeSpan As Double
	Dim _averageRange As Double
	''' <summary>
	''' Allocated at construction with the same shape as _subgroupMeans: 26 Double slots, indexes 0
	''' to 25. Code that pairs the two arrays by index can rely on equal bounds only while neither
	''' is ReDim'd.
	''' </summary>
	Dim _rangeFactors(25) As Double
	Dim _dataMean As Double
	Dim _dataSigma As Double
	Dim _currentD3 As Double
	Dim _dataMax As Double
	Dim _weightedSum As Double
	''' <summary>
	''' Precision of the written values: 0 (Double) or 2 (Single).
	''' </summary>
	Dim ValuePrecision As Integer
	''' <summary>
	''' LastIndex is an Integer and starts at 0, so a loop bounded by it runs once for index 0
	''' before any assignment.
	''' </summary>
	Dim LastIndex As Integer
	Dim _subgroupIndexes As Integer()
	Dim _ratioValue As Double
	Dim _ruleHitIndexes As Integer()
	Dim _pointOrder As Integer()
	Dim _xOffset As Double
	Dim _currentF1 As Double
	Dim _zoomFactor As Double
	Dim _angleDegrees As Double
	Dim _textRotation As Double
	Dim _fontSize As Double
	Dim _lineWidth As Double
	Dim UseFixedMean As Integer
	Dim _footerText As String
	''' <summary>
	''' _panel is an object reference that stays Nothing until assigned, so member access before
	''' that throws.
	''' </summary>
	Dim _panel As ZENDEZO.PanelFrm
	Dim _headerType As Reporting2.HeType
	Dim _pageCount As Integer
	Dim _pageIndex As Integer
	Dim _lineCount As Integer
	Dim _wordCount As Integer
	Dim _xValues As Double()
	Dim _yValues As Double()
	Dim _zValues As Double()
	Dim _scatterInput As Reporting2.ScatPlotInType
	Dim _colorIndexes As Integer()
	Dim _symbolIndex As Integer
	Dim _seriesCount As Integer
	Dim _barCount As Integer
	Dim _tickCount As Integer
	Dim _decimalPlaces As Integer
	Dim _histogramBinWidth As Double
	Dim _curveScale As Double
	''' <summary>
	''' Each Factors.FactorType array starts as Nothing and has no length until a method allocates
	''' it.
	''' </summary>
	Dim _labelVarFactors As Factors.FactorType()
	Dim _respVarFactors As Factors.FactorType()
	Dim _subgroupVarFactors As Factors.FactorType()
	Dim _pointLabelVarFactors As Factors.FactorType()
	Dim _factorsE As Factors.FactorType()
	Dim _factorsF As Factors.FactorType()
	Dim _keepOneVarFactors As Factors.FactorType()
	Dim _removeOneVarFactors As Factors.FactorType()
	Dim _factorsI As Factors.FactorType()
	Dim _factorsJ As Factors.FactorType()
	Dim _factorsK As Factors.FactorType()
	Dim _factorsL As Factors.FactorType()
	Dim _factorsM As Factors.FactorType()
	Dim _factorsN As Factors.FactorType()
	Dim _cpkValue As Double
	Dim _ppkValue As Double
	Dim _subsetCount As Integer
	Dim _observationsA As Double()
	Dim _observationsB As Double()
	Dim _stepIndex As Integer
	Dim _iterationCount As Integer
	Dim _maxIterations As Integer
	Dim _retryCount As Integer
	Dim _baseLabel As String
	Dim _levelIndexes As Integer()
	Dim _levelCounts As Integer()
	Dim _columnWidth As Integer
	Dim _rowHeight As Integer
	Dim _leftOffset As Integer
	Dim _topOffset As Integer
	Dim _percentValue As Double
	Dim _precision As Integer
	Dim _matrixPrintMode As MatrixPrintHelpers.MatPrintType
	Dim _printCopies As Integer
	Dim _respLastRow As Integer
	Dim _subgroupLastRow As Integer
	Dim _pointLabelLastRow As Integer
	Dim _marginBottom As Integer
	Dim _marginRight As Integer
	Dim _matrixRowLabels As String()
	Dim _matrixRowCount As Integer
	Dim _chartTitle As String
	''' <summary>
	''' _lowerLimit2 is a field distinct from _lowerLimit and keeps its own value.
	''' </summary>
	Dim _lowerLimit2 As Double
	Dim _matrixOffset As Double
	Dim _keepOneLastRow As Integer
	Dim _removeOneLastRow As Integer
	Dim _gridRows As Integer
	Dim _cellWidth As Integer
	Dim _cellHeight As Integer
	Dim _cellPadding As Integer
	Dim _borderWidth As Integer
	Dim _borderStyle As Integer
	Dim _fontIndex As Integer
	Dim _fontSizeIndex As Integer
	Dim _residuals As Double()
	Dim _dataSetIndex As Integer
	Dim _subsetStart As Integer
	Dim _labelVarCount As Integer
	Dim _sortOrder As Integer
	Dim _sortKey As Integer
	Dim _groupIndex As Integer
	Dim _groupStart As Integer
	Dim _groupEnd As Integer
	Dim _legendPosition As Integer
	Dim _respVarCount As Integer
	Dim _subgroupVarCount As Integer
	Dim _pointLabelVarCount As Integer
	Dim _axisCount As Integer
	Dim _labelIndex As Integer
	Dim _keepOneVarCount As Integer
	Dim _removeOneVarCount As Integer
	Dim _markerColor As Integer
	Dim _lineStyle As Integer
	Dim _lineColor As Integer
	Dim _fillStyle As Integer
	Dim _fillColor As Integer
	Dim _backgroundColor As Integer
	Dim _isLabelVisible As Boolean
	''' <summary>
	''' An upper bound of 2 gives _rowOrder three Integer elements, indexes 0, 1 and 2, each
	''' starting at 0.
	''' </summary>
	Dim _rowOrder(2) As Integer
	Dim _columnOrder As Integer
	Dim _selectedIndex As Integer
	Dim _selectedIndexes As Integer()
	Dim _excludedIndexes As Integer()
	Dim _exclusionCount As Integer
	Dim _panelObjects As Reporting2.PanelObjType()
	Dim _subgroups As ChartParameterTypes.Xbartype()
	Dim _xbarLabels As String()
	Dim _tableHeaders As String()
	Dim _cellValues As Object()
	Dim _rawValues As Object()
	Dim _rankIndexes As Integer()
	Dim _sumOfSquares As Double
	Dim _varianceValue As Double
	Dim _meanSquareError As Double
	Dim _sampleIndexes As Integer()
	Dim _lowerSpec As Double
	Dim _upperSpec As Double
	Dim _nominalValue As Double
	Dim _tolerance As Double
	Dim _parameters As ChartParameterTypes.QCXbarParmsType
	Dim _maxGroupCount As Integer
	Dim _isFirstValue As Boolean
	''' <summary>
	''' _cellGrid is a two-dimensional Object array, Nothing until allocated. Once it exists,
	''' GetUpperBound(0) gives the last row index and GetUpperBound(1) gives the last column index.
	''' </summary>
	Dim _cellGrid As Object(,)
	Dim _isRowSelected As Boolean()
	Dim _selectionCount As Integer
	Dim _upperBoundary As Double
	Dim _lowerBoundary As Double
	Dim _bandWidth As Double
	Dim _bandCount As Integer
	Dim _bandValues As Double()
	''' <summary>
	''' ReDim Preserve on a two-dimensional array such as _matrixA may change only the last
	''' dimension. To grow the first dimension, the array must be reallocated and its values copied
	''' over.
	''' </summary>
	Dim _matrixA As Double(,)
	Dim _matrixB As Double(,)
	Dim _crossTerm As Double
	Dim _covarianceMatrix As Double(,)
	Dim _correlation As Double
	Dim _rangeMaxTracker As Double
	Dim _degreesOfFreedom As Integer
	Dim _intercept As Double
	Dim _sampleTotal As Integer
	Dim _chiSquare As Double
	Dim _currentRow As Integer
	Dim _measureName As String
	Dim _templateName As String
	Dim _thresholdValue As Double
	Dim _categoryNames As String()
	''' <summary>
	''' An upper bound of 20 allocates 21 RulerType slots, indexes 0 through 20, at construction.
	''' Any index above 20 throws IndexOutOfRangeException unless the array is first ReDim'd larger.
	''' </summary>
	Dim _rulers(20) As Reporting2.RulerType
	Dim _rulerCount As Integer
	Dim _columnIndex As Integer
	Dim _trendValue As Double
	Dim _trendSeries As Double()
	Dim _meanTable As Double(,)
	Dim _alphaValue As Double
	Dim _betaValue As Double
	Dim _weightMatrix As Double(,)
	Dim _gammaValue As Double
	Dim _projectionMatrix As Double(,)
	Dim _deltaValue As Double
	Dim _epsilonValue As Double
	Dim _etaValue As Double
	Dim _thetaValue As Double
	Dim _sectionCount As Integer
	''' <summary>
	''' An upper bound of 1 gives _sections two SectionListType slots, indexes 0 and 1.
	''' </summary>
	Dim _sections(1) As Reporting2.SectionListType
	Dim CapIndex As Integer
	Dim _sectionLength As Integer
	Dim _leftGrid As Double(,)
	Dim _rightGrid As Double(,)
	Dim _centerGrid As Double(,)
	Dim _scatterSpread As Double
	Dim _scatterPlots As LegendStructures.ScatterPlotType()
	Dim _scatterLabel As String
	Dim _scatterBuilder As Reporting2.ScatPlotMakeType
	Dim _scatterOffset As Double
	Dim _scatterX As Double()
	Dim _scatterY As Double()
	Dim _scatterWeights As Double()
	Dim _scatterResiduals As Double()
	Dim _scatterGroups As Integer()
	Dim _lambdaValue As Double
	Dim _muValue As Double
	''' <summary>
	''' _columnIndex2 is separate from _columnIndex, so setting one leaves the other unchanged.
	''' </summary>
	Dim _columnIndex2 As Integer
	Dim _omegaValue As Double
	Dim _kappaValue As Double
	Dim _rhoValue As Double
	Dim _phiValue As Double
	Dim _psiValue As Double
	Dim _psiSeries As Double()
	Dim _xiValue As Double
	Dim ThirdValue As Double
	Dim FourthValue As Double
	Dim _limitWidth As Double
	Dim _tauValue As Double
	Dim _upsilonValue As Double
	Dim _binCounts As Integer()
	Dim _histogramMean As Double
	Dim _histogramIndex As Integer
	Dim _histogramSpread As Double
	Dim _histogramMax As Integer
	Dim _factorsO As Factors.FactorType()
	Dim _varInfo As AppEnums.VarInfoType
	Dim _valueItems As Values.ValueType()
	Dim _valueItemsB As Values.ValueType()
	Dim _headerLabels As String()
	Dim _footerLabels As String()
	Dim _offsetA As Double
	Dim _offsetB As Double
	Dim _offsetC As Double
	Dim _offsetD As Double
	Dim _offsetE As Double
	Dim _offsetF As Double
	Dim _transformA As Double(,)
	Dim _centerValues As Double(,)
	Dim _transformC As Double(,)
	Dim _transformIndex As Integer
	Dim _smoothedSeries As Double()
	Dim _smoothingFactor As Double
	Dim _objectItems As Object()
	Dim _itemCount As Integer
	Dim _globalUpperLimit As Double
	Dim _globalLowerLimit As Double
	Dim _scaleC As Double
	Dim _scaleD As Double
	Dim _attachedObjects As Object()
	Dim _residualsA As Double()
	Dim _residualsB As Double()
	Dim _seriesNames As String()
	Dim _seriesLabels As String()
	Dim _fileName As String
	Dim _thresholdA As Double
	Dim _userObjects As Object()
	Dim _thresholdB As Double
	Dim _thresholdC As Double
	Dim _thresholdSeries As Double()
	Dim _timeSeries As Double()
	Dim _elapsedTime As Double
	''' <summary>
	''' An upper bound of 9 gives _elapsedSeries ten Double elements, indexes 0 to 9, all starting
	''' at 0.0.
	''' </summary>
	Dim _elapsedSeries(9) As Double
	Dim _scaleE As Double
	Dim _scaleF As Double
	Dim _scaleG As Double
	Dim _cursorIndex As Integer
	Dim _cursorLabel As String
	Dim _chartVariant As Integer
	Dim _cursorY As Integer
	Dim _logPath As String
	Dim _backupPath As String
	Dim _mergeIndexes As Integer()
	Dim _mergeCounts As Integer()
	Dim _snapshotA As Double
	Dim _snapshotB As Double
	Dim _snapshotC As Double
	Dim _snapshotD As Double
	Dim _snapshotE As Double
	Dim _snapshotF As Double
	''' <summary>
	''' ReportStage is an Integer that starts at 0 for each new instance and keeps whatever value
	''' was last assigned for the life of that instance.
	''' </summary>
	Dim ReportStage As Integer

#End Region

End Class
End Namespace
