' Holds the private state of a sealed chart builder that is visible only inside its assembly, as
' fields and nothing else: counters and indices, axis bounds, steps and margins, label texts, and
' arrays of values, factors, limits and chart parameters. No code here assigns them, so each field
' starts at its type's default. Numbers start at zero, Booleans at False, and strings, arrays and
' object references at Nothing, until a method of the class sets them.
Namespace Reporting
Partial Friend NotInheritable Class ControlChartBuilder4
  Dim _rowIndex As Integer
  Dim _columnIndex As Integer
  Dim _pointCount As Integer
  Dim _sampleSize As Integer
  Dim _minX As Double
  Dim _maxX As Double
  Dim _minY As Double
  Dim _maxY As Double
  Dim _xStep As Double
  Dim _yStep As Double
  Dim _axisOffset As Double
  Dim _fontSize As Integer
  Dim _lineWidth As Integer
  ''' <summary>
  ''' String fields start as Nothing rather than an allocated string. VB's = and &lt;&gt; operators
  ''' treat Nothing as equal to an empty string, but calling a String method on one before
  ''' assignment throws NullReferenceException.
  ''' </summary>
  Dim _titleText As String
  Dim _xLabel As String
  Dim _markerSize As Integer
  Dim _yLabel As String
  Dim _gridDivisions As Integer
  Dim _leftMargin As Double
  Dim _rightMargin As Double
  Dim _topMargin As Double
  Dim _bottomMargin As Double
  Dim _legendPosition As Integer
  Dim _scaleFactor As Double
  Dim _zoomLevel As Double
  Dim _rotationAngle As Double
  Dim _colorIndex As Integer
  Dim _lowerLimit As Double
  Dim _upperLimit As Double
  Dim _obsIndex As Integer
  Dim _meanValue As Double
  Dim _sigmaValue As Double
  Dim _controlLimit As Double
  Dim _breakCount As Integer
  Dim _tickSpacing As Double
  Dim _subtitleText As String
  Dim _precision As Integer
  Dim _dataMin As Double
  Dim _dataMax As Double
  Dim _startRow As Integer
  Dim _endRow As Integer
  Dim _cellWidth As Double
  Dim _cellHeight As Double
  Dim _offsetX As Double
  Dim _offsetY As Double
  Dim _pivotValue As Double
  Dim _spreadValue As Double
  Dim _visibleCount As Integer
  Dim _hiddenCount As Integer
  Dim _selectedIndex As Integer
  Dim _focusIndex As Integer
  ''' <summary>
  ''' This field is declared with Dim like the others, so it is private despite lacking the
  ''' underscore prefix the rest use.
  ''' </summary>
  Dim ValuePrecision As Integer
  Dim _dimensionCount As Integer
  Dim _rankCount As Integer
  Dim _flagMask As Integer
  Dim _orderIndex As Integer
  Dim _typeCode As Integer
  Dim _statusCode As Integer
  Dim _errorCode As Integer
  Dim _labelVarCount As Integer
  Dim _revision As Integer
  Dim _errorMessage As String
  Dim _printWidth As Integer
  Dim _printHeight As Integer
  Dim _labelLastRow As Integer
  Dim _pageNumber As Integer
  Dim _innerRadius As Double
  Dim _outerRadius As Double
  Dim _axisCount As Integer
  Dim _groupSize As Integer
  Dim _binCount As Integer
  Dim _binWidthIndex As Integer
  Dim _lastIndex As Integer
  Dim _threshold As Double
  Dim _scatterInput As Reporting2.ScatPlotInType
  Dim _heInfo As Reporting2.HeType
  Dim _varInfo As AppEnums.VarInfoType
  ''' <summary>
  ''' The number in parentheses is the upper bound, so this array has two elements, indexes 0 and 1.
  ''' It is allocated when the object is constructed, not left as Nothing.
  ''' </summary>
  Dim _sectionLists(1) As Reporting2.SectionListType
  ''' <summary>
  ''' This array is declared without bounds, so it stays Nothing until a ReDim or assignment.
  ''' Reading its Length or an element before then throws, and UBound raises an error. The other
  ''' unbounded arrays below follow the same rule.
  ''' </summary>
  Dim _valueItems() As Values.ValueType
  Dim _secondaryValues() As Values.ValueType
  Dim _scatterMaker As Reporting2.ScatPlotMakeType
  Dim _scatterPlots() As LegendStructures.ScatterPlotType
  ''' <summary>
  ''' The upper bound of 8 gives nine elements, indexes 0 through 8. They exist from construction
  ''' onward.
  ''' </summary>
  Dim _rulers(8) As Reporting2.RulerType
  Dim _cachedObjects() As Object
  Dim _pendingObjects() As Object
  Dim _captionTexts() As String
  ''' <summary>
  ''' This two-dimensional array has no bounds yet. It stays Nothing until a ReDim supplies both
  ''' dimensions, and a later ReDim Preserve may change only the last one.
  ''' </summary>
  Dim _cellGrid(,) As Object
  Dim _indexMap() As Integer
  Dim _breakParams As Reporting2.BreakParmType
  Dim _tableValues() As Object
  Dim _tableHeaders() As Object
  Dim _xbarRows() As ChartParameterTypes.Xbartype
  Dim _runLabels() As String
  Dim _seriesLabels() As String
  Dim _seriesOrder() As Integer
  Dim _chartParams As ChartParameterTypes.QCXbarParmsType
  Dim _sampleMeans() As Double
  Dim _sampleRanges() As Double
  Dim _sampleSums() As Double
  Dim _sampleVariances() As Double
  Dim _subgroupSizes() As Integer
  ''' <summary>
  ''' The upper bound of 9 gives ten Double elements, indexes 0 through 9, each 0.0 until written.
  ''' </summary>
  Dim _limitValues(9) As Double
  Dim _primaryFactors() As Factors.FactorType
  Dim _secondaryFactors() As Factors.FactorType
  Dim _columnTitles() As String
  Dim _labelValues() As String
  Dim _footerTexts() As String
  Dim _columnWidths() As Integer
  Dim _panelObjects() As Reporting2.PanelObjType
  ''' <summary>
  ''' This form reference is Nothing until assigned, so any member access on it before then throws.
  ''' </summary>
  Dim _panelForm As ZENDEZO.PanelFrm
  Dim _gridValues(,) As Double
  Dim _dataValues() As Double
  Dim _pointIndices() As Integer
  Dim _rowOrder() As Integer
  Dim _activeIndex As Integer
  Dim _fileName As String
  Dim _fileNames() As String
  Dim _rowPosition As Integer
  Dim _columnPosition As Integer
  ''' <summary>
  ''' This flag is False on construction, and nothing in this declaration sets it.
  ''' </summary>
  Dim _isDirty As Boolean
  Dim _stageLastRow As Integer
  Dim _statusMessage As String
  Dim _keepOneVarFactors() As Factors.FactorType
  Dim _removeOneVarFactors() As Factors.FactorType
  Dim _layerFactors() As Factors.FactorType
  Dim _levelFactors() As Factors.FactorType
  Dim _keepMultVarFactors() As Factors.FactorType
  Dim _removeMultVarFactors() As Factors.FactorType
  Dim _crossFactors() As Factors.FactorType
  Dim _extraFactors() As Factors.FactorType
  Dim _keepOneLastRow As Integer
  Dim _removeOneLastRow As Integer
  Dim _leftPad As Integer
  Dim _topPad As Integer
  Dim _keepMultLastRow As Integer
  Dim _removeMultLastRow As Integer
  Dim _gapSize As Integer
  Dim _minSpacing As Integer
  Dim _keepOneVarCount As Integer
  Dim _removeOneVarCount As Integer
  Dim _strokeWidth As Integer
  Dim _shadowOffset As Integer
  Dim _keepMultVarCount As Integer
  Dim _removeMultVarCount As Integer
  Dim _gridRows As Integer
  Dim _gridCols As Integer
  Dim _stageVarFactors() As Factors.FactorType
  Dim _stageVarCount As Integer
  Dim _residuals() As Double
  Dim _iterationLimit As Integer
  Dim _toleranceDigits As Integer
  Dim _pointLabelVarFactors() As Factors.FactorType
  Dim _pointLabelVarCount As Integer
  Dim _pointLabelLastRow As Integer
  Dim _exportHeaders() As String
  Dim _exportFooters() As String
  Dim _exportRowCount As Integer
  ''' <summary>
  ''' This flag also starts False, and nothing here changes it.
  ''' </summary>
  Dim _isLocked As Boolean
  Dim _weights() As Double
  Dim _savedState() As Object
  Dim _checkpointIndex As Integer
  Dim _sessionId As Integer
  Dim _cursorX As Integer
  Dim _cursorY As Integer
End Class
End Namespace
