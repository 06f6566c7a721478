' Declares the private, per-instance state of the ChartDataBuilder partial class in the Reporting
' namespace. The fields cover several kinds of chart data: axis ranges and scales, label text,
' specification and control limits, regression results, and factor lists with their counts.
' Fixed-size arrays are allocated when an instance is created. Arrays declared without bounds stay
' Nothing until they are given a size.
Namespace Reporting
Partial Friend NotInheritable Class ChartDataBuilder

#Region "Global Variables"
    ''' <summary>
    ''' Each Dim field in a class body is Private. Until assigned, Integer and Double fields hold 0,
    ''' Boolean fields hold False, and String and object-reference fields hold Nothing.
    ''' </summary>
    Dim _sampleCount As Integer
    Dim _rowCount As Integer
    Dim _columnCount As Integer
    Dim _pointCount As Integer
    ''' <summary>
    ''' These minimum and maximum pairs are independent fields, so nothing here keeps each minimum
    ''' at or below its maximum.
    ''' </summary>
    Dim _xMinimum As Double
    Dim _xMaximum As Double
    Dim _yMinimum As Double
    Dim _yMaximum As Double
    Dim _xScale As Double
    Dim _yScale As Double
    Dim _zScale As Double
    Dim _markerSize As Integer
    Dim _lineWidth As Integer
    Dim _chartTitle As String
    Dim _xAxisLabel As String
    Dim _gridLines As Integer
    Dim _yAxisLabel As String
    Dim _fontSize As Integer
    Dim _tickInterval As Double
    Dim _padding As Double
    Dim _offsetX As Double
    Dim _offsetY As Double
    Dim _precision As Integer
    Dim _lowerLimit As Double
    Dim _upperLimit As Double
    Dim _centerValue As Double
    Dim _colorIndex As Integer
    Dim _leftBound As Double
    Dim _rightBound As Double
    Dim _seriesCount As Integer
    Dim _slope As Double
    Dim _intercept As Double
    Dim _correlation As Double
    Dim _legendPosition As Integer
    Dim _barWidth As Double
    Dim _fileName As String
    Dim _historyLength As Integer
    Dim _meanValue As Double
    Dim _stdDeviation As Double
    Dim _dataOffset As Integer
    Dim _dataLength As Integer
    Dim _minSpec As Double
    Dim _maxSpec As Double
    Dim _targetValue As Double
    Dim _lowerControl As Double
    Dim _upperControl As Double
    Dim _measuredValue As Double
    Dim _rowOffset As Integer
    Dim _columnOffset As Integer
    Dim _subgroupSize As Integer
    Dim _subgroupCount As Integer
    Dim ValuePrecision As Integer
    Dim _resultCode As Integer
    Dim _flagMask As Integer
    Dim _decimalPlaces As Integer
    Dim _rangeCount As Integer
    Dim _binCount As Integer
    Dim _cellIndex As Integer
    Dim _cellCount As Integer
    Dim _labelVarCount As Integer
    Dim _endRow As Integer
    Dim _dataSourceName As String
    Dim _selectedIndex As Integer
    Dim _visibleCount As Integer
    Dim _labelLastRow As Integer
    Dim _exportFormat As Integer
    Dim _referenceLine As Double
    Dim _thresholdValue As Double
    Dim _iterationLimit As Integer
    Dim _maxIterations As Integer
    Dim _columnIndexX As Integer
    Dim _columnIndexY As Integer
    Dim _groupIndex As Integer
    Dim _scaleFactor As Double
    Dim _scatterInput As Reporting2.ScatPlotInType
    Dim _histogramType As Reporting2.HeType
    Dim _variableInfo As AppEnums.VarInfoType
    ''' <summary>
    ''' A declared upper bound of 1 gives a two-element array, indexes 0 and 1, whose elements start
    ''' at their type's default value.
    ''' </summary>
    Dim _sections(1) As Reporting2.SectionListType
    ''' <summary>
    ''' An array declared with empty parentheses is Nothing until ReDim or an assignment sizes it.
    ''' Reading Length, calling UBound or indexing it before then throws.
    ''' </summary>
    Dim _values() As Values.ValueType
    Dim _secondaryValues() As Values.ValueType
    Dim _scatterBuilder As Reporting2.ScatPlotMakeType
    Dim _scatterPlots() As LegendStructures.ScatterPlotType
    ''' <summary>
    ''' An upper bound of 8 gives nine elements, indexes 0 through 8, so a loop over every ruler
    ''' runs For i = 0 To 8.
    ''' </summary>
    Dim _rulers(8) As Reporting2.RulerType
    Dim _cachedObjects() As Object
    Dim _pendingObjects() As Object
    Dim _labels() As String
    ''' <summary>
    ''' This two-dimensional array needs a ReDim that gives both bounds before use. ReDim Preserve
    ''' can then change only its last dimension.
    ''' </summary>
    Dim _cellGrid(,) As Object
    Dim _indexMap() As Integer
    Dim _breakParameters As Reporting2.BreakParmType
    Dim _legacyObjects() As Object
    Dim _auxObjects() As Object
    Dim _xbarTypes() As ChartParameterTypes.Xbartype
    Dim _columnNames() As String
    Dim _rowNames() As String
    Dim _sampleSizes() As Integer
    Dim _xbarParameters As ChartParameterTypes.QCXbarParmsType
    Dim _rawValues() As Double
    Dim _normalizedValues() As Double
    Dim _residuals() As Double
    Dim _fittedValues() As Double
    Dim _rankOrder() As Integer
    ''' <summary>
    ''' An upper bound of 9 gives ten Double coefficients, indexes 0 through 9, all 0.0 until set.
    ''' </summary>
    Dim _coefficients(9) As Double
    Dim _factorsA() As Factors.FactorType
    Dim _factorsB() As Factors.FactorType
    Dim _headerLabels() As String
    Dim _footerLabels() As String
    Dim _unitLabels() As String
    Dim _levelCounts() As Integer
    Dim _panelObjects() As Reporting2.PanelObjType
    ''' <summary>
    ''' This form reference is Nothing until an instance is assigned to it.
    ''' </summary>
    Dim _panelForm As ZENDEZO.PanelFrm
    ''' <summary>
    ''' This is a rectangular Double matrix, so every row has the same column count once it is
    ''' sized.
    ''' </summary>
    Dim _matrixValues(,) As Double
    Dim _meanVector() As Double
    Dim _offsets() As Integer
    Dim _lengths() As Integer
    Dim _activeIndex As Integer
    Dim _selectedName As String
    Dim _selectedNames() As String
    Dim _minimumCount As Integer
    Dim _maximumCount As Integer
    Dim _isEnabled As Boolean
    Dim _stageLastRow As Integer
    Dim _outputPath As String
    ''' <summary>
    ''' The keep and remove factor arrays are paired with the count fields and last-row fields
    ''' declared below them. Because these are separate fields, any code that resizes an array must
    ''' also update its matching count and last row.
    ''' </summary>
    Dim _keepOneVarFactors() As Factors.FactorType
    Dim _removeOneVarFactors() As Factors.FactorType
    Dim _factorsE() As Factors.FactorType
    Dim _factorsF() As Factors.FactorType
    Dim _keepMultVarFactors() As Factors.FactorType
    Dim _removeMultVarFactors() As Factors.FactorType
    Dim _factorsI() As Factors.FactorType
    Dim _factorsJ() As Factors.FactorType
    Dim _keepOneLastRow As Integer
    Dim _removeOneLastRow As Integer
    Dim _columnStart As Integer
    Dim _columnEnd As Integer
    Dim _keepMultLastRow As Integer
    Dim _removeMultLastRow As Integer
    Dim _labelCount As Integer
    Dim _legendCount As Integer
    Dim _keepOneVarCount As Integer
    Dim _removeOneVarCount As Integer
    Dim _sortOrder As Integer
    Dim _sortKey As Integer
    Dim _keepMultVarCount As Integer
    Dim _removeMultVarCount As Integer
    Dim _averageCount As Integer
    Dim _groupCount As Integer
    ''' <summary>
    ''' The stage and point-label factor arrays follow the same pattern, each with its own count
    ''' field and last-row field.
    ''' </summary>
    Dim _stageVarFactors() As Factors.FactorType
    Dim _stageVarCount As Integer
    Dim _lowerBounds() As Double
    Dim _tableColumns As Integer
    Dim _upperIndex As Integer
    Dim _pointLabelVarFactors() As Factors.FactorType
    Dim _pointLabelVarCount As Integer
    Dim _pointLabelLastRow As Integer
    Dim _columnHeaders() As String
    Dim _rowHeaders() As String
    Dim _decimalWidth As Integer
    Dim _showGrid As Boolean
    ''' <summary>
    ''' The values and objects for cells are held in two separate arrays, so resizing one does not
    ''' resize the other.
    ''' </summary>
    Dim _cellValues() As Double
    Dim _cellObjects() As Object
    Dim _resultCount As Integer
    Dim _resultOffset As Integer
    Dim _resultLimit As Integer
    Dim _resultTotal As Integer
#End Region

End Class
End Namespace
