' Holds the private working state of a non-inheritable, assembly-visible reporting class, with no
' methods and so no call order. The fields fall into a few kinds: scalar doubles and integers,
' strings, one-dimensional arrays, two-dimensional arrays, arrays of Factors.FactorType, and
' single values of structure types from Reporting2, ChartParameterTypes, MatrixPrintHelpers,
' LegendStructures, AppEnums and Values. Six arrays are given fixed bounds, so each instance
' allocates them when it is built. Every other array starts as Nothing and must be assigned or
' ReDim'd before use.
Namespace Reporting
Partial Friend NotInheritable Class ControlChartBuilder3
    ''' <summary>
    ''' Dim at class level declares a Private field, so every field here is reachable only from
    ''' inside the class. Numeric fields start at zero, Boolean fields at False, and String and
    ''' array references at Nothing.
    ''' </summary>
    Dim _leftMargin As Double
    Dim _rightMargin As Double

    Dim _breakParameters As Reporting2.BreakParmType
    Dim _pageCount As Integer
    Dim _sigmaCorrection As Double
    Dim _bottomMargin As Double
    Dim _c3Constant As Double
    Dim _labelFontSize As Double
    Dim _axisMinimum As Double
    Dim _axisTickCount As Integer
    Dim _axisMaximum As Double
    Dim _legendColumnCount As Integer
    Dim _markerSize As Double
    Dim _lineWidth As Double
    Dim _gridSpacing As Double
    Dim _xOffset As Double
    Dim _yOffset As Double
    ''' <summary>
    ''' Arrays declared with empty parentheses, like this one, hold Nothing until assigned or
    ''' ReDim'd. Reading Length or looping with For Each before then throws NullReferenceException.
    ''' </summary>
    Dim _seriesLabels() As String
    Dim _rowCount As Integer
    Dim _columnCount As Integer
    Dim _plotWidth As Double
    Dim _plotHeight As Double
    Dim _chartScale As Double
    Dim _dataScale As Double
    Dim _titleText As String
    Dim _meanValue As Double
    Dim _standardDeviation As Double
    Dim _upperLimit As Double
    Dim _lowerLimit As Double
    Dim _targetValue As Double
    Dim _sigmaValue As Double
    ''' <summary>
    ''' A bound of 25 gives 26 elements, indexes 0 through 25. Each instance gets its own array at
    ''' construction. UBound returns 25, so For i = 0 To UBound(_dataValues) visits all 26, and
    ''' index 26 throws IndexOutOfRangeException.
    ''' </summary>
    Dim _dataValues(25) As Double
    Dim _minimumValue As Double
    Dim _d2Constant As Double
    Dim _derivedSigma As Double
    Dim _combinedVariance As Double
    ''' <summary>
    ''' Has the same bounds as _dataValues, so any index from 0 to 25 is valid in both. A ReDim of
    ''' one array leaves the other's length unchanged.
    ''' </summary>
    Dim _sampleSizeFactors(25) As Double
    Dim _multiplierScale As Double
    Dim _scaledLimit As Double
    Dim _d3Factor As Double

    Dim _scaleFactor As Double
    Dim _offsetFactor As Double
    ''' <summary>
    ''' Declared with Dim like its neighbours, so it is Private despite lacking the underscore the
    ''' other fields use. VB names are case-insensitive, so no other member in the class can be
    ''' called valueprecision.
    ''' </summary>
    Dim ValuePrecision As Integer
    Dim _groupCount As Integer
    Dim _groupIndexes() As Integer
    Dim _threshold As Double
    Dim _subgroupSizes() As Integer
    Dim _subgroupIndexes() As Integer

    Dim _rangeWidth As Double
    Dim _f1Factor As Double
    Dim _alphaLevel As Double
    Dim _betaLevel As Double
    Dim _deltaValue As Double
    Dim _gammaValue As Double
    Dim _epsilonValue As Double
    Dim _decimalPlaces As Integer
    Dim _precisionDigits As Integer
    Dim _errorMessage As String
    Dim _panel As ZENDEZO.PanelFrm
    Dim _heterogeneityKind As Reporting2.HeType
    Dim _rawIndex As Integer
    Dim _segmentIndex3 As Integer
    Dim _columnIndex As Integer
    Dim _rowIndex As Integer

    Dim _sampleCounts() As Double
    Dim _sumOfSquares() As Double
    Dim _sampleMeans() As Double
    Dim _scatterInput As Reporting2.ScatPlotInType
    Dim _pointLabelIndexes() As Integer
    Dim _pointCount2 As Integer
    Dim _highlightIndex As Integer
    Dim _segmentIndex2 As Integer
    Dim _iterationCount As Integer
    Dim _convergenceCount As Integer
    Dim _maxIterations As Integer

    Dim _lambdaValue As Double
    Dim _kappaValue As Double
    ''' <summary>
    ''' The fifteen FactorType arrays through _allFactors are separate references, each Nothing
    ''' until set. Assigning one array variable to another makes both point at the same elements
    ''' rather than copying them.
    ''' </summary>
    Dim _labelVarFactors() As Factors.FactorType
    Dim _respVarFactors() As Factors.FactorType
    Dim _subgroupVarFactors() As Factors.FactorType
    Dim _pointLabelVarFactors() As Factors.FactorType
    Dim _pointLabelUpperVarFactors() As Factors.FactorType
    Dim _stageVarFactors() As Factors.FactorType
    Dim _fixedFactors() As Factors.FactorType
    Dim _keepOneVarFactors() As Factors.FactorType
    Dim _removeOneVarFactors() As Factors.FactorType
    Dim _treatmentFactors() As Factors.FactorType
    Dim _covariateFactors() As Factors.FactorType
    Dim _keepMultVarFactors() As Factors.FactorType
    Dim _removeMultVarFactors() As Factors.FactorType
    Dim _hiddenFactors() As Factors.FactorType
    Dim _allFactors() As Factors.FactorType
    Dim _minorScale As Double
    Dim _majorScale As Double
    Dim _dimensionCount As Integer
    Dim _lowerBounds() As Double
    Dim _upperBounds() As Double
    Dim _sortMode As Integer
    Dim _sortOrder As Integer
    Dim _displayMode As Integer
    Dim _exportMode As Integer


    Dim _baseLabel As String
    Dim _leftIndexes() As Integer
    Dim _rightIndexes() As Integer
    Dim _firstRow As Integer
    Dim _lastRow As Integer
    Dim _firstColumn As Integer
    Dim _lastColumn As Integer
    Dim _tolerance As Double
    Dim _selectedIndex As Integer
    Dim _matrixPrintMode As MatrixPrintHelpers.MatPrintType

    Dim _printWidth As Integer
    ''' <summary>
    ''' These LastRow integers start at zero and are not tied to the length of any array by their
    ''' declaration. A value read from one must be checked against the bounds of the array it
    ''' indexes.
    ''' </summary>
    Dim _respLastRow As Integer
    Dim _subgroupLastRow As Integer
    Dim _pointLabelLastRow As Integer
    Dim _pointLabelUpperLastRow As Integer
    Dim _stageLastRow As Integer
    Dim _pageMargin As Integer

    Dim _columnHeaders() As String
    Dim _headerRowIndex As Integer
    Dim _footerText2 As String
    Dim _averageValue As Double
    Dim _medianValue As Double

    Dim _keepOneLastRow As Integer
    Dim _removeOneLastRow As Integer
    Dim _percentileIndex As Integer
    Dim _binCount As Integer
    Dim _keepMultLastRow As Integer
    Dim _removeMultLastRow As Integer
    Dim _frequencyCount As Integer
    Dim _cumulativeCount As Integer
    Dim _pointCount As Integer

    Dim _missingCount As Integer

    Dim _residualValues() As Double
    Dim _fitIndex As Integer
    Dim _degreesOfFreedom As Integer
    Dim _labelVarCount As Integer
    Dim _denominatorDf As Integer
    Dim _pValueIndex As Integer
    Dim _testCaseIndex As Integer
    Dim _rankIndex As Integer
    Dim _levelCount As Integer
    Dim _lowerIndex As Integer

    ''' <summary>
    ''' Each count field holds a value independent of the like-named factor array's Length. Resizing
    ''' the array does not update the count, and the count does not resize the array.
    ''' </summary>
    Dim _respVarCount As Integer
    Dim _subgroupVarCount As Integer
    Dim _pointLabelVarCount As Integer
    Dim _pointLabelUpperVarCount As Integer
    Dim _stageVarCount As Integer

    Dim _lagCount As Integer
    Dim _keepOneVarCount As Integer
    Dim _removeOneVarCount As Integer
    Dim _clusterIndex As Integer
    Dim _stratumCount As Integer
    Dim _keepMultVarCount As Integer
    Dim _removeMultVarCount As Integer
    Dim _bootstrapCount As Integer
    Dim _permutationCount As Integer
    Dim _isCalibrated As Boolean

    ''' <summary>
    ''' A bound of 2 gives three elements, indexes 0, 1 and 2, all starting at zero.
    ''' </summary>
    Dim _orderIndexes(2) As Integer
    Dim _mixedCount As Integer
    Dim _fixedCount As Integer
    Dim _groupSizes() As Integer
    Dim _groupOffsets() As Integer
    Dim _columnWidth As Integer
    Dim _panelObjects() As Reporting2.PanelObjType

    ''' <summary>
    ''' Stays Nothing until assigned. Its element type comes from ChartParameterTypes, as does the
    ''' single _chartParams value below.
    ''' </summary>
    Dim _segments() As ChartParameterTypes.Xbartype
    Dim _categoryLabels() As String
    Dim _rowLabels() As String
    Dim _rawValues() As Object
    Dim _indexOrder() As Integer
    Dim _varianceValue As Double
    Dim _skewnessValue As Double
    Dim _kurtosisValue As Double
    Dim _sampleIndexes() As Integer
    Dim _minorTick As Double
    Dim _majorTick As Double
    Dim _axisOffset As Double
    Dim _axisScale As Double
    Dim _chartParams As ChartParameterTypes.QCXbarParmsType
    Dim _qualityLevel As Integer
    Dim _isEnabled As Boolean

    ''' <summary>
    ''' A two-dimensional Object array that is Nothing until allocated. Once allocated,
    ''' GetUpperBound(0) gives the last row and GetUpperBound(1) the last column. Numeric values
    ''' stored in it are boxed, so reading them back as Double needs a conversion.
    ''' </summary>
    Dim _cellValues(,) As Object
    Dim _enabledFlags() As Boolean

    Dim _flagCount As Integer
    Dim _rangeLimit As Double
    Dim _lowerControlLimit As Double
    Dim _centerLine As Double
    Dim _subgroupCount As Integer
    Dim _subgroupMeans() As Double
    ''' <summary>
    ''' Like the other (,) Double arrays that follow, this is Nothing until created with ReDim or
    ''' New. Rectangular arrays cannot be ReDim Preserve'd in their first dimension, only in their
    ''' last.
    ''' </summary>
    Dim _centerGrid(,) As Double
    Dim _correlationMatrix(,) As Double
    Dim _rSquared As Double
    Dim _designMatrix(,) As Double
    Dim _maxRLimit As Double
    Dim _confidenceLevel As Double
    Dim _sampleCountX As Integer
    Dim _lowerBound As Double
    Dim _upperBoundIndex As Integer
    Dim _meanSquare As Double
    Dim _matrixRows As Integer
    Dim _chartSuffix As String
    Dim _firstSectionLabel As String
    Dim _intercept As Double
    Dim _messages() As String
    ''' <summary>
    ''' A bound of 15 gives sixteen elements, 0 through 15, each starting at the default for its
    ''' type. _rulerCount and _rulerCount2 are separate integers starting at zero. Neither is tied
    ''' to this length, so index 16 throws IndexOutOfRangeException.
    ''' </summary>
    Dim _rulers(15) As Reporting2.RulerType
    Dim _rulerCount As Integer
    Dim _rulerIndex As Integer
    Dim _slopeValue As Double
    Dim _slopeCoefficients() As Double

    Dim _interceptMatrix(,) As Double
    Dim _maxUpperBoundRange As Double
    Dim _minLowerBoundRange As Double
    Dim _hatMatrix(,) As Double
    Dim _leverageValue As Double
    Dim _projectionMatrix(,) As Double
    Dim _quantileValue As Double
    Dim _zScore As Double
    Dim _tScore As Double
    Dim _chiSquare As Double
    Dim _rulerCount2 As Integer
    ''' <summary>
    ''' A bound of 1 gives two elements, indexes 0 and 1.
    ''' </summary>
    Dim _sectionLists(1) As Reporting2.SectionListType
    Dim _segmentIndex As Integer
    Dim _pageIndex As Integer
    Dim _currentRow As Integer
    Dim _scaleFactors(,) As Double
    Dim _plotGrid(,) As Double
    Dim _gridWeights(,) As Double
    Dim _plotScale As Double
    ''' <summary>
    ''' Nothing until assigned. Its element type comes from LegendStructures, while the single
    ''' _scatterMaker and _scatterInput values come from Reporting2.
    ''' </summary>
    Dim _scatterPlots() As LegendStructures.ScatterPlotType
    Dim _plotCaption As String
    Dim _scatterMaker As Reporting2.ScatPlotMakeType
    Dim _plotRatio As Double

    ''' <summary>
    ''' The coordinate arrays through _lineCoordinates are separate references with no shared
    ''' length. Each is Nothing until set, so code pairing them by index must check each one's
    ''' bounds.
    ''' </summary>
    Dim _xCoordinates() As Double
    Dim _yCoordinates() As Double
    Dim _zCoordinates() As Double
    Dim _lineCoordinates() As Double
    Dim _markerIndexes() As Integer

    Dim _markerAlpha As Double
    Dim _markerBeta As Double
    Dim _chartColumn As Integer
    Dim _hLimit As Double
    Dim _vLimit As Double
    Dim _diagonalValue As Double
    Dim _trendSlope As Double
    Dim _trendIntercept As Double
    Dim _trendValues() As Double
    Dim _baseline As Double
    Dim _peakValue As Double
    Dim _troughValue As Double
    Dim _limitWidth As Double
    Dim _bandwidth As Double
    Dim _meanEstimate As Double
    Dim _bandIndexes() As Integer
    Dim _bandWidth2 As Double
    Dim _bandCount As Integer
    Dim _bandOffset As Double
    Dim _dataStartIndex As Integer
    Dim _factorLevels() As Factors.FactorType
    Dim _variableInfo As AppEnums.VarInfoType
    ''' <summary>
    ''' Both arrays use Values.ValueType and start as Nothing. Their lengths are independent of
    ''' _cellValues and of each other.
    ''' </summary>
    Dim _cellValueTypes() As Values.ValueType
    Dim _cellDisplayTypes() As Values.ValueType
    Dim _axisLabels() As String
    Dim _rowNames() As String



    Dim _lowValue As Double
    Dim _highValue As Double
    Dim _midValue As Double
    Dim _referenceValue As Double
    Dim _normalizedValue As Double
    Dim _adjustedValue As Double
    Dim _leftMatrix(,) As Double
    Dim _centerLineTable(,) As Double
    Dim _centerLines(,) As Double
    Dim _resultCount As Integer
    Dim _weightVector() As Double
    Dim _gainValue As Double
    Dim _extraValues() As Object
    Dim _extraCount As Integer
    Dim _lowerConfidence As Double
    Dim _minXLimit As Double
    Dim _offsetValue As Double
    Dim _shiftValue As Double
    Dim _metadataValues() As Object
    Dim _stageValues() As Double
    Dim _stageWeights() As Double
    Dim _labelTexts() As String
    Dim _variableNames() As String
    Dim _formulaText As String
    Dim _dampingFactor As Double
    Dim _parameterValues() As Object
    Dim _priorValue As Double
    Dim _posteriorValue As Double
    Dim _priorVector() As Double
    Dim _posteriorVector() As Double
    Dim _learningRate As Double



    ''' <summary>
    ''' A bound of 9 gives ten elements, indexes 0 through 9, each starting at zero.
    ''' </summary>
    Dim _momentumVector(9) As Double
    Dim _decayRate As Double
    Dim _regularization As Double
    Dim _penaltyValue As Double

    Dim _iterationLimit As Integer
    Dim _footerText As String
    ''' <summary>
    ''' Starts at zero while _errorMessage and _footerText start as Nothing. String operations on
    ''' those strings before assignment, such as Length, throw NullReferenceException.
    ''' </summary>
    Dim _errorCode As Integer
    Dim _warningCount As Integer
    Dim _maxRetries As Integer
End Class
End Namespace
