' Declares the private instance fields of ControlChartBuilder2 that every partial file of the
' class reads and writes as shared state. No method appears here, so nothing in this file fixes
' when any field is set or read. Option Strict Off lets this file's code convert between types
' implicitly and bind members late. Option Explicit On still requires every variable to be
' declared.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic

Namespace Reporting
	Partial Friend NotInheritable Class ControlChartBuilder2
		''' <summary>
		''' Fields declared with Dim are private to the class but shared by every partial file of
		''' ControlChartBuilder2. Each starts at its type default (0, False or Nothing) until some
		''' code assigns it.
		''' </summary>
		Dim _plotWidth As Double
		''' <summary>
		''' _plotHeight and every other Double here start at 0. Dividing a Double by 0 gives
		''' Infinity or NaN rather than throwing, so a size read before assignment passes silently
		''' into later arithmetic. Only a conversion to an integer type, such as CInt, would then
		''' raise OverflowException.
		''' </summary>
		Dim _plotHeight As Double
		Dim _breakParameters As Reporting2.BreakParmType
		''' <summary>
		''' Integer fields like this one hold values from -2,147,483,648 to 2,147,483,647. With the
		''' default integer overflow checks, arithmetic past that range throws OverflowException
		''' instead of wrapping around.
		''' </summary>
		Dim _breakCount As Integer
		Dim _xMinimum As Double
		Dim _lastRangeCenter As Double
		Dim _rangeCenter As Double
		Dim _rangeSigma As Double
		Dim _combinedRange As Double
		Dim _pointCount As Integer
		Dim _center As Double
		Dim _seriesCount As Integer
		Dim _axisOffset As Double
		Dim _titleFontSize As Double
		Dim _labelFontSize As Double
		Dim _marginLeft As Double
		Dim _marginRight As Double
		''' <summary>
		''' Arrays declared without a bound stay Nothing until a ReDim sizes them. Indexing one or
		''' reading its Length before that throws NullReferenceException.
		''' </summary>
		Dim _sectionNames() As String
		''' <summary>
		''' _sectionCount is a separate field from _sectionNames, so it can disagree with the
		''' array's size. Once the array is sized, UBound(_sectionNames) gives the highest index,
		''' which is one less than the element count.
		''' </summary>
		Dim _sectionCount As Integer
		Dim _rowCount As Integer
		Dim _topMargin As Double
		Dim _bottomMargin As Double
		Dim _leftPadding As Double
		Dim _rightPadding As Double
		''' <summary>
		''' _dispersionLabel starts as Nothing rather than a zero-length string. Visual Basic's =
		''' operator and Len treat Nothing as zero-length, but calling a String instance method on
		''' it throws NullReferenceException.
		''' </summary>
		Dim _dispersionLabel As String
		Dim _lineSpacing As Double
		Dim _columnWidth As Double
		Dim _tableHeight As Double
		Dim _cellPadding As Double
		Dim _gridSpacing As Double
		Dim _dotRadius As Double
		''' <summary>
		''' In Visual Basic the number in the declaration is the highest index, not the element
		''' count. This array therefore holds 26 values, indices 0 to 25, all starting at 0.
		''' </summary>
		Dim _varianceFactors(25) As Double
		Dim _baseValue As Double
		Dim _maxLoad As Double
		Dim _sigmaFactor As Double
		Dim _chartScale As Double
		''' <summary>
		''' Like _varianceFactors, this holds 26 values, indices 0 to 25.
		''' </summary>
		Dim _countFactors(25) As Double
		Dim _d3Constant As Double
		Dim _deviation As Double
		Dim _d3Value As Double
		Dim _pressureLimit As Double
		Dim _temperatureLimit As Double
		Dim _decimalPlaces As Integer
		Dim _columnIndex2 As Integer
		Dim _pageIndexes() As Integer
		Dim _thickness As Double
		Dim _sampleEnds() As Integer
		Dim _groupIndexes() As Integer
		Dim _axisLength As Double
		Dim _f1Value As Double
		Dim _f1Factor As Double
		Dim _sigmaSampled As Double
		Dim _offsetX As Double
		Dim _offsetY As Double
		Dim _accumulatedTotal As Double
		Dim _printCopies As Integer
		''' <summary>
		''' ErrorMessage and Panel lack the leading underscore, but Dim still makes them private
		''' like every other field here.
		''' </summary>
		Dim ErrorMessage As String
		''' <summary>
		''' Panel holds an object reference and stays Nothing until assigned, so reaching any member
		''' through it first throws NullReferenceException.
		''' </summary>
		Dim Panel As ZENDEZO.PanelFrm
		Dim _heatType As Reporting2.HeType
		Dim _pageNumber As Integer
		Dim _lineCount As Integer
		Dim _wordCount As Integer
		Dim _tableCount As Integer
		''' <summary>
		''' ReDim without Preserve on _weights, or on any other one-dimensional array here, discards
		''' the old values and refills the array with defaults. ReDim Preserve keeps the values that
		''' fit the new bounds.
		''' </summary>
		Dim _weights() As Double
		Dim _forces() As Double
		Dim _moments() As Double
		Dim _scatterInput As Reporting2.ScatPlotInType
		Dim _ruleIndexes() As Integer
		Dim _itemCount As Integer
		''' <summary>
		''' _selectedIndex starts at 0, which is also a valid first index, so 0 by itself cannot
		''' show that nothing has been selected yet.
		''' </summary>
		Dim _selectedIndex As Integer
		Dim _dataFlag As Integer
		Dim _maxIterations As Integer
		Dim _printedCount As Integer
		Dim _sumValue As Double
		Dim _averageValue As Double
		Dim _labelVarFactors() As Factors.FactorType
		Dim _respVarFactors() As Factors.FactorType
		Dim _subgroupVarFactors() As Factors.FactorType
		Dim _pointLabelVarFactors() As Factors.FactorType
		Dim _stageVarFactors() As Factors.FactorType
		Dim _safetyFactors() As Factors.FactorType
		Dim _keepOneVarFactors() As Factors.FactorType
		Dim _removeOneVarFactors() As Factors.FactorType
		Dim _environmentFactors() As Factors.FactorType
		Dim _stressFactors() As Factors.FactorType
		Dim _keepMultVarFactors() As Factors.FactorType
		Dim _removeMultVarFactors() As Factors.FactorType
		Dim _reductionFactors() As Factors.FactorType
		Dim _combinationFactors() As Factors.FactorType
		Dim _baseDistance As Double
		Dim _reachDistance As Double
		Dim _chartMode As Integer
		Dim _spanLengths() As Double
		Dim _nodeCoordinates() As Double
		Dim _elementCount As Integer
		Dim _nodeCount As Integer
		Dim _jointCount As Integer
		Dim _memberCount As Integer
		Dim _designCode As String
		Dim _loadCaseIds() As Integer
		Dim _combinationIds() As Integer
		Dim _supportCount As Integer
		Dim _beamCount As Integer
		Dim _columnCount As Integer
		Dim _slabCount As Integer
		Dim _deadLoad As Double
		Dim _liveLoadCount As Integer
		Dim _printType As MatrixPrintHelpers.MatPrintType
		Dim _printWidth As Integer
		Dim _respLastRow As Integer
		Dim _subgroupLastRow As Integer
		Dim _pointLabelLastRow As Integer
		Dim _stageLastRow As Integer
		Dim _printPages As Integer
		Dim _printLabels() As String
		Dim _printOrder As Integer
		Dim _limitLabel As String
		Dim _lowerLimit2 As Double
		''' <summary>
		''' Before _scaleFactor is assigned it is 0, so every product taken with it is 0 and scaled
		''' values collapse without any error being raised.
		''' </summary>
		Dim _scaleFactor As Double
		Dim _keepOneLastRow As Integer
		Dim _removeOneLastRow As Integer
		Dim _patternIndex As Integer
		Dim _lineStyleIndex As Integer
		Dim _keepMultLastRow As Integer
		Dim _removeMultLastRow As Integer
		Dim _tickIndex As Integer
		Dim _labelIndex2 As Integer
		Dim _legendIndex As Integer
		Dim _titleIndex As Integer
		Dim _coefficients() As Double
		Dim _errorCode As Integer
		Dim _obsCount As Integer
		Dim _labelVarCount As Integer
		Dim _convergenceCount As Integer
		Dim _restartCount As Integer
		Dim _checkpointCount As Integer
		Dim _pointsPerSide As Integer
		Dim _dimensionCount As Integer
		Dim _rebarCount As Integer
		''' <summary>
		''' _respVarCount and the length of _respVarFactors are separate fields and can differ. For
		''' example, a count of 3 with the array never sized still makes _respVarFactors(0) throw
		''' NullReferenceException.
		''' </summary>
		Dim _respVarCount As Integer
		Dim _subgroupVarCount As Integer
		Dim _pointLabelVarCount As Integer
		Dim _stageVarCount As Integer
		Dim _panelCount As Integer
		Dim _keepOneVarCount As Integer
		Dim _removeOneVarCount As Integer
		Dim _regionCount As Integer
		Dim _stageCount As Integer
		Dim _keepMultVarCount As Integer
		Dim _removeMultVarCount As Integer
		Dim _layerCount As Integer
		Dim _sheetCount As Integer
		Dim _isRowIncluded As Boolean
		''' <summary>
		''' Three elements, indices 0 to 2.
		''' </summary>
		Dim _rankIndexes(2) As Integer
		Dim _maxRank As Integer
		Dim _minRank As Integer
		Dim _sectionOrder() As Integer
		Dim _elementOrder() As Integer
		Dim _labelIndex As Integer
		Dim _panelObjects() As Reporting2.PanelObjType
		Dim _points() As ChartParameterTypes.Xbartype
		Dim _lineNames() As String
		Dim _columnNames() As String
		''' <summary>
		''' With Option Strict Off, an element of _cellValues or of any other Object array here can
		''' be assigned to a typed variable without an explicit conversion. A value that cannot
		''' convert then throws InvalidCastException at run time instead of failing to compile.
		''' </summary>
		Dim _cellValues() As Object
		Dim _orderIndexes() As Integer
		Dim _sigmaX As Double
		Dim _sigmaY As Double
		Dim _lowerLimit As Double
		Dim _groupOrder() As Integer
		Dim _deltaX As Double
		Dim _deltaY As Double
		Dim _deltaZ As Double
		Dim _deltaTheta As Double
		Dim _parameters As ChartParameterTypes.QCXbarParmsType
		Dim _dataRowLimit As Integer
		''' <summary>
		''' _awaitingFirstValue starts False, so it reads as not awaiting until some code sets it
		''' True.
		''' </summary>
		Dim _awaitingFirstValue As Boolean
		''' <summary>
		''' Stays Nothing until a ReDim. ReDim Preserve can only resize the last dimension of a
		''' two-dimensional array, so growing the row count means copying into a new array.
		''' </summary>
		Dim _cellGrid(,) As Object
		Dim _flags() As Boolean
		Dim _flagCount As Integer
		Dim _modulus As Double
		Dim _maxRangeLimit As Double
		Dim _density As Double
		Dim _sectionType As Integer
		Dim _sectionProperties() As Double
		''' <summary>
		''' For this and the other two-dimensional arrays, UBound(x, 1) and UBound(x, 2) give the
		''' highest row and column indices. ReDim to (3, 4) yields 4 rows by 5 columns, which is 20
		''' cells.
		''' </summary>
		Dim _constantTable(,) As Double
		Dim _massMatrix(,) As Double
		Dim _dampingRatio As Double
		Dim _dampingMatrix(,) As Double
		Dim _naturalFrequency As Double
		Dim _periodValue As Double
		Dim _modeCount As Integer
		Dim _mainCoefficient As Double
		Dim _responseCount As Integer
		Dim _peakResponse As Double
		Dim _iterationLimit As Integer
		Dim _currentTitle As String
		Dim _chartTitle As String
		Dim _shearCoefficient As Double
		Dim _captions() As String
		''' <summary>
		''' Sixteen entries, indices 0 to 15. The size is fixed here, so an index above 15 throws
		''' IndexOutOfRangeException unless the array is first grown with ReDim Preserve.
		''' </summary>
		Dim _rulers(15) As Reporting2.RulerType
		''' <summary>
		''' _rulerCount is independent of _rulers. The array keeps its 16 slots whatever value this
		''' count holds, unless a ReDim changes the array.
		''' </summary>
		Dim _rulerCount As Integer
		Dim _gridIndexStart As Integer
		Dim _epsilon As Double
		Dim _pressures() As Double
		Dim _f1Table(,) As Double
		Dim _maxRangeChartLimit As Double
		Dim _minRangeChartLimit As Double
		Dim _heatFluxGrid(,) As Double
		Dim _heatTransferCoeff As Double
		Dim _velocityGrid(,) As Double
		Dim _pressureDrop As Double
		Dim _flowRate As Double
		Dim _viscosity As Double
		Dim _densityRatio As Double
		Dim _rulerIndex As Integer
		''' <summary>
		''' Two entries, indices 0 and 1.
		''' </summary>
		Dim _sectionLists(1) As Reporting2.SectionListType
		Dim _bandCount As Integer
		Dim _lineIndex As Integer
		Dim _columnOffset As Integer
		Dim _sigmaValues(,) As Double
		Dim _stressGrid(,) As Double
		Dim _strainGrid(,) As Double
		Dim _resultValue As Double
		Dim _scatterPlots() As LegendStructures.ScatterPlotType
		Dim _plotLabel As String
		Dim _scatterMaker As Reporting2.ScatPlotMakeType
		Dim _arcLength As Double
		Dim _xCoordinates() As Double
		Dim _yCoordinates() As Double
		Dim _zCoordinates() As Double
		Dim _nodeValues() As Double
		Dim _nodeIndexes() As Integer
		Dim _shearModulus As Double
		Dim _bulkModulus As Double
		Dim _columnIndex As Integer
		Dim _thermalExpansion As Double
		Dim _creepRate As Double
		Dim _fatigueLimit As Double
		Dim _impactEnergy As Double
		Dim _hardness As Double
		Dim _sampleValues() As Double
		Dim _poissonCoefficient As Double
		Dim _elasticLimit As Double
		Dim _torsionConstant As Double
		Dim _limitOffset As Double
		Dim _shearArea As Double
		Dim _momentOfInertia As Double
		Dim _connectivity() As Integer
		Dim _eccentricity As Double
		Dim _chartMode2 As Integer
		Dim _curvature As Double
		Dim _segmentCount As Integer
		Dim _secondaryLoadFactors() As Factors.FactorType
		Dim _varInfo As AppEnums.VarInfoType
		''' <summary>
		''' The Values qualifier makes this field, and _valueTypeList below, use Values.ValueType
		''' rather than System.ValueType, which Visual Basic code can also reach by the bare name.
		''' </summary>
		Dim _valueTypes() As Values.ValueType
		Dim _valueTypeList() As Values.ValueType
		Dim _headerNames() As String
		Dim _footerNames() As String
		Dim _lengthValue As Double
		Dim _widthValue As Double
		Dim _heightValue As Double
		Dim _areaValue As Double
		Dim _volumeValue As Double
		Dim _massValue As Double
		Dim _forceGrid(,) As Double
		Dim _meanTable(,) As Double
		Dim _shearGrid(,) As Double
		Dim _axisCount As Integer
		Dim _timeValues() As Double
		Dim _timeStep As Double
		Dim _auxValues() As Object
		Dim _auxCount As Integer
		Dim _duration As Double
		Dim _clampLow As Double
		Dim _endTime As Double
		Dim _sampleRate As Double
		Dim _tagValues() As Object
		Dim _sampleSeries() As Double
		Dim _referenceSeries() As Double
		Dim _labelTexts() As String
		Dim _tagNames() As String
		Dim _notesText As String
		Dim _factorValue As Double
		Dim _extraValues() As Object
		Dim _bias As Double
		Dim _gain As Double
		Dim _upperBounds() As Double
		Dim _lowerBounds() As Double
		Dim _threshold As Double
		''' <summary>
		''' Ten elements, indices 0 to 9.
		''' </summary>
		Dim _targetValues(9) As Double
		Dim _clearance As Double
		Dim _stiffness As Double
		Dim _damping As Double
		Dim _reportPage As Integer
		Dim _comment As String
		Dim _orderLimit As Integer
		''' <summary>
		''' _lastIndex starts at 0, so a loop For i = 0 To _lastIndex runs once even before any item
		''' exists. An empty range needs the bound to be -1.
		''' </summary>
		Dim _lastIndex As Integer
	End Class
End Namespace
