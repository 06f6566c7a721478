' Declares the private state of a Friend, non-inheritable partial class: Double and Integer
' scalars, Integer flags, Strings, one- and two-dimensional arrays, and fields typed by Structures
' or Classes from the rest of the program. The code holds no methods, so nothing here sets, checks
' or orders these values. Every field is non-Shared, so each ProjectData2 instance has its own
' copy. Option Strict Off lets implicit narrowing conversions and late-bound calls compile, and
' Option Explicit On still requires every variable to be declared. Fixed-bound arrays are
' allocated with each instance, while arrays declared without a bound stay Nothing until sized.
Option Strict Off
Option Explicit On

Imports System
Imports System.Math
Imports Microsoft.VisualBasic
Imports Nevron.Chart
Imports Nevron.Chart.WinForm
Imports Nevron.Presentation
Imports Nevron.GraphicsCore
Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.CellType



Namespace Reporting
Partial Friend NotInheritable Class ProjectData2
#Region "Memory Variable Declarations"

    ''' <summary>
    ''' These fields are Private, so only this class and its other partial declarations can read or
    ''' set them. Each starts at its type default (0, False or Nothing) until assigned.
    ''' </summary>
    Private _spanX As Double
    ''' <summary>
    ''' Every Double field starts at 0.0. Dividing a Double by such a field with / raises no
    ''' exception: 5 / 0 gives Infinity and 0 / 0 gives NaN, and both then spread through later
    ''' arithmetic. Integer division with \ by an Integer field that is still 0 throws
    ''' DivideByZeroException.
    ''' </summary>
    Private _spanY As Double
    ''' <summary>
    ''' The starting value of a field like this depends on its type: a Structure starts as a default
    ''' instance whose members are all zeroed, while a Class starts as Nothing and needs New before
    ''' its members can be used.
    ''' </summary>
    Private _breakParameters As Reporting2.BreakParmType
    Private _sectionCount As Integer
    Private _loadFactorA As Double
    Private _loadFactorB As Double
    Private _baseThickness As Double
    Private _lowerStepSum As Double
    Private _bottomThickness As Double
    Private _layerCount As Integer
    Private _centerValue As Double
    ''' <summary>
    ''' Integer counts start at 0, so a loop such as For i = 0 To _pointCount - 1 runs zero times
    ''' until the count is assigned. For i = 1 To _pointCount also runs zero times.
    ''' </summary>
    Private _pointCount As Integer
    Private _minCoordinate As Double
    Private _maxCoordinate As Double
    Private _yieldStrength As Double
    Private _ultimateStrength As Double
    Private _elasticModulus As Double
    ''' <summary>
    ''' An array declared without a bound stays Nothing until ReDim sizes it. Reading its Length or
    ''' any element before that throws NullReferenceException.
    ''' </summary>
    Private _titleLines() As String
    Private _rowCount As Integer
    Private _columnCount As Integer
    Private _stepSize As Double
    Private _startValue As Double
    Private _endValue As Double
    Private _offsetValue As Double
    Private _chartLabel As String
    Private _crackDepth As Double
    Private _cover As Double
    Private _stressLimit As Double
    Private _damping As Double
    Private _rampRate As Double
    Private _timeStep As Double

    ''' <summary>
    ''' A bound of 25 in VB gives 26 elements, indices 0 through 25. Every element stays 0 until
    ''' set.
    ''' </summary>
    Private _countWeights(25) As Double
    Private _pressure As Double
    Private _spanBase As Double
    Private _density As Double
    Private _poissonRatio As Double
    ''' <summary>
    ''' This table has the same 0 to 25 range as _countWeights. Its entries also start at 0 until
    ''' assigned.
    ''' </summary>
    Private _divisorTable(25) As Double
    Private _axialForce As Double
    Private _f1Factor As Double
    Private _d3Constant As Double
    Private _deflection As Double
    Private _rotation As Double
    Private _elementCount As Integer
    Private _materialCount As Integer

    ''' <summary>
    ''' Sizing one of these arrays with ReDim _elementNodes(4) gives five elements, indices 0 to 4.
    ''' A later ReDim without Preserve discards the old contents and resets every element to 0.
    ''' </summary>
    Private _elementNodes() As Integer
    Private _areaValue As Double
    Private _boundaryNodes() As Integer
    Private _subgroupNumbers() As Integer

    Private _xOffset As Double
    Private _f1Constant As Double
    Private _f1Mean As Double
    Private _scaleFactor As Double

    Private _axisLength As Double
    Private _axisAngle As Double
    Private _spanSecondary As Double
    Private _iterationLimit As Integer
    ''' <summary>
    ''' A String field starts as Nothing. Instance members such as Length throw on it until a value
    ''' is assigned, while VB's Len returns 0.
    ''' </summary>
    Private _errorText As String
    Private _panelForm As ZENDEZO.PanelFrm
    Private _docState As Reporting2.HeType
    Private _heCount As Integer
    Private _meshDensity As Integer
    Private _gridRows As Integer
    Private _gridColumns As Integer
    ''' <summary>
    ''' Nothing in these declarations ties the lengths of these three arrays together. Each is sized
    ''' on its own, so matching lengths hold only where the code that sizes them keeps them in step.
    ''' </summary>
    Private _sampleValues() As Double
    Private _sampleWeights() As Double
    Private _sampleLimits() As Double
    Private _scatterInput As Reporting2.ScatPlotInType
    Private _plotIndices() As Integer
    Private _plotCount As Integer
    Private _labelCount As Integer
    Private _pointIndex As Integer
    Private _legendIndex As Integer
    ''' <summary>
    ''' This flag is held as an Integer, not a Boolean, so it starts at 0 and tests on it compare
    ''' numbers.
    ''' </summary>
    Private _headerWritten As Integer
    Private _minorTick As Double
    Private _majorTick As Double
    ''' <summary>
    ''' These fourteen FactorType arrays are separate fields, each Nothing until sized. Sizing one
    ''' leaves the others unchanged, and Erase sets an array back to Nothing.
    ''' </summary>
    Private _loadFactors() As Factors.FactorType
    Private _resistanceFactors() As Factors.FactorType
    Private _safetyFactors() As Factors.FactorType
    Private _partialFactors() As Factors.FactorType
    Private _combinationFactors() As Factors.FactorType
    Private _seismicFactors() As Factors.FactorType
    Private _windFactors() As Factors.FactorType
    Private _snowFactors() As Factors.FactorType
    Private _thermalFactors() As Factors.FactorType
    Private _creepFactors() As Factors.FactorType
    Private _shrinkageFactors() As Factors.FactorType
    Private _fatigueFactors() As Factors.FactorType
    Private _impactFactors() As Factors.FactorType
    Private _settlementFactors() As Factors.FactorType
    Private _ratioA As Double

    Private _ratioB As Double
    Private _modeIndex As Integer

    Private _nodalValues() As Double
    Private _elementValues() As Double
    ''' <summary>
    ''' With Option Strict Off, assigning True to an Integer stores -1, not 1. A test such as _flagA
    ''' = 1 therefore misses a flag set from a Boolean, while _flagA &lt;&gt; 0 catches it.
    ''' </summary>
    Private _flagA As Integer
    Private _flagB As Integer
    Private _flagC As Integer
    Private _flagD As Integer
    ''' <summary>
    ''' In VB, comparing a String field that is still Nothing with = "" gives True, and &amp;
    ''' concatenation treats Nothing as an empty string. Either form can be used before the field is
    ''' assigned.
    ''' </summary>
    Private _reportTitle As String

    Private _rowIndices() As Integer
    Private _columnIndices() As Integer
    Private _levelA As Integer
    Private _levelB As Integer
    Private _levelC As Integer
    Private _levelD As Integer
    Private _scaleValue As Double
    Private _printMode As Integer
    Private _matrixPrinter As MatrixPrintHelpers.MatPrintType
    Private _decimalPlaces As Integer
    Private _fieldWidth As Integer
    Private _pageNumber As Integer
    Private _lineCount As Integer
    Private _charCount As Integer
    Private _columnLimit As Integer
    Private _headerLabels() As String
    Private _groupCount As Integer
    Private _footerText As String
    Private _lowerLimit As Double
    Private _marginRight As Double
    Private _marginTopLines As Integer
    Private _marginBottomLines As Integer
    Private _pageWidth As Integer
    Private _pageHeight As Integer
    Private _copies As Integer
    Private _orientation As Integer
    Private _duplexMode As Integer
    Private _printerIndex As Integer
    Private _fontSize As Integer
    Private _lineSpacing As Integer

    Private _dataSeries() As Double
    Private _currentPass As Integer
    Private _endRow As Integer
    Private _startColumn As Integer
    Private _endColumn As Integer
    Private _groupCount2 As Integer
    Private _groupIndex As Integer
    Private _categoryCount As Integer
    Private _categoryIndex As Integer
    Private _sortOrder As Integer
    Private _filterMode As Integer
    Private _displayMode As Integer
    Private _colorIndex As Integer
    Private _symbolIndex As Integer
    Private _fillMode As Integer
    Private _lineStyle As Integer
    Private _lineWidthIndex As Integer
    Private _axisIndex As Integer
    Private _axisCount As Integer

    Private _gridMode As Integer
    Private _borderMode As Integer
    Private _labelMode As Integer
    Private _precisionMode As Integer
    ''' <summary>
    ''' A Boolean field starts as False, so this reads as not enabled until code sets it.
    ''' </summary>
    Private _isEnabled As Boolean
    ''' <summary>
    ''' A bound of 2 gives three slots, indices 0 to 2.
    ''' </summary>
    Private _resultIndices(2) As Integer
    Private _codeA As Integer
    Private _codeB As Integer

    Private _groupMap() As Integer
    Private _orderMap() As Integer

    Private _labelIndex As Integer

    Private _panelObjects() As Reporting2.PanelObjType
    Private _subgroupResults() As ChartParameterTypes.Xbartype
    Private _seriesNames() As String
    Private _columnLabels() As String
    ''' <summary>
    ''' Option Strict is Off, so member calls and conversions on these Object elements bind at run
    ''' time. A wrong element type fails then, not at compile time.
    ''' </summary>
    Private _rawValues() As Object
    Private _indexTable() As Integer
    Private _meanValue As Double
    Private _stdDeviation As Double
    Private _lowerBound As Double
    Private _rankIndices() As Integer
    Private _minValue As Double
    Private _maxValue As Double
    Private _rangeValue As Double
    Private _medianValue As Double
    Private _parameters As ChartParameterTypes.QCXbarParmsType
    Private _maxRows As Integer
    ''' <summary>
    ''' This starts as False, so a first row counts as pending only after some code sets the field
    ''' to True.
    ''' </summary>
    Private _firstRowPending As Boolean
    Private _activeFlags() As Boolean
    Private _sampleCount As Integer
    Private _thicknessA As Double
    Private _maxUpper As Double
    Private _minLower As Double
    Private _nodeCount As Integer
    Private _forceVector() As Double
    ''' <summary>
    ''' For a two-dimensional array, ReDim Preserve can change only the last bound. Going from (3,
    ''' 5) to (3, 9) keeps the data, while changing the first bound with Preserve throws.
    ''' UBound(_centerValues, 2) reads the second bound.
    ''' </summary>
    Private _centerValues(,) As Double
    Private _massMatrix(,) As Double
    Private _dampingRatio As Double
    Private _transformMatrix(,) As Double
    Private _alphaCoeff As Double
    Private _betaCoeff As Double
    Private _iterationCount As Integer
    Private _convergenceTol As Double
    Private _maxIterations As Integer
    Private _relaxationFactor As Double
    Private _currentRow As Integer
    Private _inputPath As String
    Private _headerText As String
    Private _timeInterval As Double
    Private _captions() As String
    ''' <summary>
    ''' A bound of 15 gives 16 ruler entries, indices 0 through 15.
    ''' </summary>
    Private _rulers(15) As Reporting2.RulerType
    Private _patternIndex As Integer
    Private _patternCount As Integer
    Private _weightA As Double
    Private _weightVector() As Double
    Private _influenceMatrix(,) As Double
    Private _gammaValue As Double
    Private _kappaValue As Double
    Private _flexibilityMatrix(,) As Double
    Private _lambdaValue As Double
    Private _rotationMatrix(,) As Double
    Private _sigmaValue As Double
    Private _epsilonValue As Double
    Private _muValue As Double
    Private _nuValue As Double
    Private _elementLimit As Integer
    ''' <summary>
    ''' A bound of 1 gives two entries, indices 0 and 1.
    ''' </summary>
    Private _sectionList(1) As Reporting2.SectionListType
    Private _chartColumn As Integer
    Private _drawRulers As Integer
    Private _drawFooters As Integer
    Private _bandMatrix(,) As Double
    Private _dampingMatrix(,) As Double
    Private _loadMatrix(,) As Double
    Private _cutoffValue As Double
    Private _scatterPlots() As LegendStructures.ScatterPlotType
    Private _legendTitle As String
    Private _scatterMaker As Reporting2.ScatPlotMakeType
    Private _offsetA As Double
    Private _valuesA() As Double
    Private _valuesB() As Double
    Private _valuesC() As Double
    Private _valuesD() As Double
    Private _indexA() As Integer
    Private _rateA As Double
    Private _rateB As Double
    Private _chartKind As Integer
    Private _lengthA As Double
    Private _lengthB As Double
    Private _lengthC As Double
    Private _lengthD As Double
    Private _lengthE As Double
    Private _lengthVector() As Double
    Private _heightA As Double
    Private _heightB As Double
    Private _heightC As Double
    Private _heightD As Double
    Private _heightE As Double
    Private _heightF As Double
    Private _indexB() As Integer

    Private _forceA As Double
    Private _countB As Integer
    Private _forceB As Double
    Private _countC As Integer
    ''' <summary>
    ''' This array is separate from the fourteen FactorType arrays above and is sized on its own.
    ''' </summary>
    Private _extraFactors() As Factors.FactorType
    Private _variableInfo As AppEnums.VarInfoType
    Private _valueEntries() As Values.ValueType
    Private _valueEntriesB() As Values.ValueType
    Private _labelsA() As String
    Private _labelsB() As String

    Private _thicknessD As Double
    Private _thicknessE As Double
    Private _thicknessF As Double
    Private _thicknessG As Double
    Private _thicknessH As Double
    Private _thicknessI As Double

    ''' <summary>
    ''' Each of these matrices stays Nothing until ReDim gives both bounds. ReDim _matrixA(2, 3)
    ''' makes 3 × 4 = 12 elements, all starting at 0.
    ''' </summary>
    Private _matrixA(,) As Double
    Private _centerTable(,) As Double
    Private _matrixC(,) As Double
    Private _nodeIndexLimit As Integer
    Private _vectorA() As Double
    Private _gainValue As Double
    ''' <summary>
    ''' Storing a Double or Integer in an element of an Object array boxes the value. Under Option
    ''' Strict Off, reading it back into a typed variable converts at run time and throws
    ''' InvalidCastException if the element cannot convert. Unset elements are Nothing.
    ''' </summary>
    Private _objectList() As Object
    Private _indexC As Integer
    Private _biasA As Double
    Private _biasB As Double
    Private _biasC As Double
    Private _biasD As Double
    Private _objectListB() As Object
    Private _vectorB() As Double
    Private _vectorC() As Double

    Private _labelNames() As String
    Private _stringsB() As String
    Private _commentText As String
    Private _scaleA As Double
    Private _objectListC() As Object
    Private _lowerEnvelope As Double
    Private _upperEnvelope As Double
    ''' <summary>
    ''' Arrays are reference types, so _vectorE = _vectorD copies only the reference, and both
    ''' fields then share one set of elements. Changing an element through one field shows through
    ''' the other until either is re-sized with ReDim.
    ''' </summary>
    Private _vectorD() As Double
    Private _vectorE() As Double
    Private _focusValue As Double

    ''' <summary>
    ''' A bound of 9 gives ten elements, indices 0 through 9, all 0 until set.
    ''' </summary>
    Private _vectorF(9) As Double
    Private _scaleB As Double
    Private _scaleC As Double
    Private _scaleD As Double
    Private _resultCount As Integer
    Private _sourceName As String
    Private _indexD As Integer
    Private _indexE As Integer

#End Region


End Class
End Namespace
'===================================================================================================
