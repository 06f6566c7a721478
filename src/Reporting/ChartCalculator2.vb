' Holds the per-instance working state of ChartCalculator2 as fields: axis and scaling values,
' factor lists and their counts, statistical results, ruler and scatter-plot settings, and export
' bookkeeping. Each field is declared with Dim at class level, so it is Private and shared by
' every member of the class on the same instance. Numeric fields start at zero, Booleans at False,
' and strings and unsized arrays at Nothing until a member assigns or ReDims them. The class is
' NotInheritable, so no subclass can add to this state, and Friend limits the class itself to this
' assembly.
Namespace Reporting
Partial Friend NotInheritable Class ChartCalculator2
#Region "Settings Methods, Variables"

    Dim _minX As Double
    Dim _maxX As Double
    Dim _breakParams As BreakParmType
    Dim _breakCount As Integer
    Dim _minY As Double
    Dim _pageCount As Integer
    Dim _rowCount As Integer
    Dim _axisLength As Double
    Dim _tickSpacing As Double
    Dim _labelOffset As Double
    Dim _titleHeight As Double
    Dim _lineWidth As Double
    ''' <summary>
    ''' Declared without a bound, so the field is Nothing until a ReDim or assignment; reading
    ''' _columnTitles.Length before that throws a NullReferenceException. The same holds for every
    ''' other unsized array below.
    ''' </summary>
    Dim _columnTitles() As String
    Dim _columnCount As Integer
    Dim _pageIndex As Integer
    Dim _scaleFactor As Double
    Dim _originX As Double
    Dim _originY As Double
    Dim _cellWidth As Double
    Dim _limitSuffix As String
    Dim _cellHeight As Double
    Dim _chartWidth As Double
    Dim _chartHeight As Double
    Dim _meanValue As Double
    Dim _stdDeviation As Double

    Dim _upperLimit As Double

    ''' <summary>
    ''' A VB array bound is the highest index, not the length, so (25) allocates 26 elements,
    ''' indices 0 through 25, as soon as the instance is created.
    ''' </summary>
    Dim _sampleValues(25) As Double 'distributional parameters
    ''' <summary>
    ''' Sized like _sampleValues, so one loop index running from 0 to 25 fits both tables without
    ''' going out of range.
    ''' </summary>
    Dim _meanTable(25) As Double
    Dim _d3Factor2 As Double

    Dim _averageRange As Double
    Dim _sumSquares As Double
    ''' <summary>
    ''' Starts at 0 like the other Integer fields.
    ''' </summary>
    Dim ValuePrecision As Integer
    Dim _groupCount2 As Integer
    Dim _groupSizes() As Integer
    Dim _controlValue As Double
    Dim _lastItems() As Integer
    Dim _firstItems() As Integer
    Dim _standardizedValue As Double
    Dim _correlation As Double
    Dim _regressionSlope As Double
    Dim _regressionIntercept As Double

    Dim _dataRowIndex As Integer
    Dim _dataColumnIndex As Integer
    Dim _dataFilePath As String
    Dim _panel As ZENDEZO.PanelFrm 'just pointer ********
    Dim _headerInfo As HeType
    Dim _headerRowCount As Integer
    Dim _footerRowCount As Integer
    Dim _legendIndex As Integer
    Dim _legendCount As Integer
    Dim _binEdges() As Double
    Dim _binCounts() As Double
    Dim _binCenters() As Double
    Dim _scatterInput As ScatPlotInType
    Dim _pointOrder() As Integer

    Dim _pointCount As Integer
    Dim _highlightIndex As Integer
    Dim _subgroupIndex As Integer
    Dim _firstVisibleIndex As Integer
    Dim _lastRow As Integer
    Dim _maxGroupIndex As Integer
    Dim _gridSpacing As Double
    Dim _gridOffset As Double
    ''' <summary>
    ''' Each FactorType array here starts as Nothing. A plain ReDim discards existing elements,
    ''' while ReDim Preserve keeps them when only the last bound changes.
    ''' </summary>
    Dim _labelVarFactors() As FactorType
    Dim _respVarFactors() As FactorType
    Dim _subgroupVarFactors() As FactorType
    Dim _pointLabelVarFactors() As FactorType
    Dim _stageVarFactors() As FactorType
    Dim _nestedFactors() As FactorType
    Dim _keepOneVarFactors() As FactorType
    Dim _removeOneVarFactors() As FactorType
    Dim _fixedFactors() As FactorType
    Dim _covariateFactors() As FactorType
    Dim _keepMultVarFactors() As FactorType
    Dim _removeMultVarFactors() As FactorType

    Dim _noiseFactors() As FactorType
    Dim _allFactors() As FactorType
    Dim _lowerSpecLimit As Double
    Dim _upperSpecLimit As Double
    Dim _reportMode As Integer
    Dim _subgroupMeans() As Double
    Dim _subgroupRanges() As Double
    Dim _trialCount As Integer
    Dim _replicateCount As Integer
    Dim _blockCount As Integer
    Dim _runCount As Integer
    Dim _outputFileName As String
    ''' <summary>
    ''' Unsized Integer arrays; once ReDimmed, their elements start at 0.
    ''' </summary>
    Dim _pivotIndices() As Integer
    Dim _levelIndices() As Integer
    Dim _levelCount As Integer
    Dim _factorCount As Integer
    Dim _responseCount As Integer
    Dim _interactionCount As Integer
    Dim _tolerance As Double '3 and 4 way prop test
    Dim _decimalPlaces As Integer
    Dim _matrixPrintOptions As MatPrintType
    Dim _printWidth As Integer '2 tail test off, on row by row delete
    Dim _respLastRow As Integer
    Dim _subgroupLastRow As Integer
    Dim _pointLabelLastRow As Integer 'settings time series      
    Dim _stageLastRow As Integer
    Dim _lineCount As Integer
    Dim _legendLabels() As String
    Dim _legendOffset As Integer

    Dim _chartLabel As String 'settings nonpar tab
    Dim _bubbleSize As Double
    Dim _barWidth As Double 'Nonpar
    Dim _keepOneLastRow As Integer
    Dim _removeOneLastRow As Integer
    Dim _minBarCount As Integer
    Dim _gridColumns As Integer
    Dim _keepMultLastRow As Integer
    Dim _removeMultLastRow As Integer
    Dim _seriesIndex As Integer
    Dim _annotationCount As Integer
    Dim _annotationIndex As Integer
    Dim _dataPointCount As Integer
    Dim _residuals() As Double

    Dim _minSampleSize As Integer '2 sided dialogs on row by row table deletions, H, then F
    Dim _maxSampleSize As Integer
    Dim _labelVarCount As Integer
    Dim _stepCount As Integer
    Dim _decimalDigits As Integer
    Dim _precision As Integer
    Dim _sigmaLevels As Integer
    Dim _sigmaMultiplier As Integer
    Dim _rulerTickCount As Integer
    Dim _respVarCount As Integer
    Dim _subgroupVarCount As Integer
    Dim _pointLabelVarCount As Integer
    Dim _stageVarCount As Integer
    Dim _panelColumns As Integer
    Dim _keepOneVarCount As Integer
    Dim _removeOneVarCount As Integer
    Dim _axisTickCount As Integer
    Dim _axisIndex As Integer
    Dim _keepMultVarCount As Integer
    Dim _removeMultVarCount As Integer
    Dim _fontHeight As Integer
    Dim _colorIndex As Integer
    Dim _isSorted As Boolean

    ''' <summary>
    ''' The bound of 2 gives three elements, indices 0, 1 and 2, allocated at construction.
    ''' </summary>
    Dim _pointCounts(2) As Integer 'settings sample index 
    Dim _rowOffset As Integer
    Dim _columnOffset As Integer
    Dim _cellIndices() As Integer
    Dim _cellCounts() As Integer

    Dim _cellIndex As Integer
    ''' <summary>
    ''' Starts as Nothing, so it holds no saved selections until a member sizes it.
    ''' </summary>
    Dim _panelObjects() As PanelObjType 'array saves last X,Y, Z list box selection
    Dim _chartPoints() As Xbartype
    Dim _labels2() As String
    Dim _columnLabels() As String
    Dim _extraValues() As Object
    Dim _groupIndices() As Integer

    Dim _scaleX As Double
    Dim _scaleY As Double '4 QC parameter sets, Factor Type, PPMDL treatment
    Dim _lowerLimitCandidate As Double
    Dim _sortedIndices() As Integer
    Dim _offsetX As Double   'classic QC parameters
    Dim _offsetY As Double
    Dim _zoomFactor As Double
    Dim _rotationAngle As Double
    Dim _chartParams As QCXbarParmsType
    Dim _groupCount As Integer
    Dim _firstSubgroup As Boolean
    Dim _flagValues() As Boolean

    Dim _flagCount As Integer
    Dim _lowerBound As Double
    Dim _maxUpperLimit As Double ' settings variables cap control
    Dim _minLowerLimit As Double
    Dim _stepLimit As Integer
    Dim _coefficients() As Double
    ''' <summary>
    ''' The (,) form fixes the rank at two, so any ReDim must give two bounds; ReDim
    ''' _covarianceMatrix(3, 3), for example, yields 4 by 4, or 16 cells, each starting at 0.
    ''' </summary>
    Dim _covarianceMatrix(,) As Double
    Dim _correlationMatrix(,) As Double
    Dim _alphaLevel As Double
    Dim _projectionMatrix(,) As Double
    Dim _betaLevel As Double '3e independent variable values in grid
    Dim _powerValue As Double

    Dim _dofCount As Integer   'QC, PPMDL parameters
    Dim _pValue As Double
    Dim _testIndex As Integer
    Dim _fStatistic As Double

    Dim _resultCount As Integer
    Dim _formatString As String 'settings review, ruler variables 
    Dim _caption As String
    Dim _targetValue As Double
    Dim _messages() As String
    ''' <summary>
    ''' Sixteen elements, indices 0 through 15, exist from construction, so any ruler index above 15
    ''' throws IndexOutOfRangeException.
    ''' </summary>
    Dim _rulers(15) As RulerType
    Dim _rulerCount As Integer
    Dim _rulerIndex As Integer
    Dim _rulerOffset As Double
    Dim _rulerValues() As Double
    Dim _centerMatrix(,) As Double
    Dim _transformMatrix(,) As Double
    Dim _transformScale As Double
    Dim _residualMatrix(,) As Double
    Dim _varianceRatio As Double
    Dim _confidenceLevel As Double
    Dim _rulerIndex2 As Integer
    ''' <summary>
    ''' The bound of 1 gives exactly two elements, indices 0 and 1.
    ''' </summary>
    Dim _sectionItems(1) As SectionListType
    Dim _chartIndex As Integer
    Dim _sectionHeight As Integer
    Dim _sectionStartIndex As Integer
    ''' <summary>
    ''' Both dimensions are set only by a later ReDim; until then the field is Nothing and GetLength
    ''' on it throws.
    ''' </summary>
    Dim _centerLineValues(,) As Double
    Dim _gridWeights(,) As Double
    Dim _gridResiduals(,) As Double 'review page 3
    Dim _gridTolerance As Double
    ''' <summary>
    ''' Starts as Nothing, so no scatter series exist until the array is sized.
    ''' </summary>
    Dim _scatterSeries() As ScatterPlotType
    Dim _seriesName As String
    Dim _scatterMaker As ScatPlotMakeType
    Dim _seriesAlpha As Double
    ''' <summary>
    ''' _xValues, _yValues and _zValues are separate arrays, and nothing in these declarations gives
    ''' them equal lengths.
    ''' </summary>
    Dim _xValues() As Double
    Dim _yValues() As Double
    Dim _zValues() As Double
    Dim _weightsVector() As Double
    Dim _pointIndices() As Integer

    Dim _jitterAmount As Double
    Dim _jitterSeed As Double
    Dim _columnIndex As Integer
    Dim _minDistance As Double  'CAPABILITY CONTROL VARIABLES
    Dim _maxDistance As Double
    Dim _searchRadius As Double
    Dim _searchAngle As Double
    Dim _smoothingFactor As Double
    Dim _smoothedValues() As Double
    Dim _bandwidth As Double
    Dim _kernelWidth As Double
    Dim _kernelHeight As Double
    Dim _kernelOffset As Double
    Dim _baselineValue As Double
    Dim _baselineOffset As Double
    Dim _baselineIndices() As Integer
    Dim _thresholdValue As Double
    Dim _ruleSet As Integer '5% OB value in string table
    Dim _thresholdStep As Double
    Dim _thresholdCount As Integer

    Dim _thresholdFactors() As FactorType 'trial variables
    Dim _variableInfo As VarInfoType
    ''' <summary>
    ''' The Values qualifier selects this ValueType rather than System.ValueType, which the bare
    ''' name could otherwise mean.
    ''' </summary>
    Dim _valueItems() As Values.ValueType
    Dim _referenceValues() As Values.ValueType
    Dim _labels() As String
    Dim _rowTitles() As String '3e, independent variable table values

    Dim _varianceFloor As Double
    Dim _noiseFloor As Double 'poweranal
    Dim _signalLevel As Double
    Dim _signalNoise As Double
    Dim _dispersionValue As Double
    Dim _dispersionOffset As Double
    ''' <summary>
    ''' Two-dimensional Double arrays that are Nothing until ReDimmed with two bounds; their cells
    ''' start at 0.
    ''' </summary>
    Dim _weightMatrix(,) As Double
    Dim _designMatrix(,) As Double
    Dim _hatMatrix(,) As Double
    Dim _hatRank As Integer
    Dim _leverageValues() As Double
    Dim _leverageThreshold As Double 'lineplot
    Dim _auxiliaryValues() As Object
    Dim _auxiliaryCount As Integer
    Dim _cookDistance As Double   'probit analysis
    Dim _primaryLimitMin As Double
    Dim _predictedValue As Double 'logistic regression
    Dim _predictionError As Double
    Dim _rawObjects() As Object
    Dim _fittedValues() As Double
    Dim _standardErrors() As Double
    Dim _labelValues() As String
    Dim _termLabels() As String
    Dim _modelFormula As String 'end regression variables
    Dim _modelScore As Double

    Dim _modelParameters() As Object 'settings AOV
    Dim _logLikelihood As Double 'settings anova trend
    Dim _aicValue As Double
    Dim _informationCriteria() As Double
    Dim _priorWeights() As Double
    Dim _bootstrapSeed As Double
    ''' <summary>
    ''' Ten elements, indices 0 through 9, exist from construction. _bootstrapRuns is a separate
    ''' Integer that starts at 0.
    ''' </summary>
    Dim _bootstrapSamples(9) As Double
    Dim _bootstrapMean As Double
    Dim _bootstrapVariance As Double
    Dim _bootstrapInterval As Double
    Dim _bootstrapRuns As Integer

    ''' <summary>
    ''' Nothing until assigned, like every other String field in this class.
    ''' </summary>
    Dim _exportFileName As String
    Dim _exportCount As Integer 'IsMatrixSet 
    Dim _exportIndex As Integer
#End Region

End Class
End Namespace
