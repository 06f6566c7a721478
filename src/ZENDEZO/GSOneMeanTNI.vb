' Declares a sealed class that holds a large set of private fields (numbers, text, arrays, general
' Object values and values of types from the Reporting namespaces), together with a constructor
' that sets none of them.
Namespace ZENDEZO
Partial Public NotInheritable Class GSOneMeanTNI

    ''' <summary>
    ''' None of the fields has an initializer, so each starts at its type's default. Double and
    ''' Integer fields start at 0, and String, Object and array fields start as Nothing.
    ''' </summary>
    Private LastValue As Double
    Private _reportTitle As String
    Private _xAxisLabel As String
    Private _nullMean As Double
    Private _conclusionText As String
    ''' <summary>
    ''' An array declared with empty parentheses has no elements until it is assigned or sized with
    ''' ReDim. Until then the variable is Nothing, so reading an element, Length or UBound fails.
    ''' </summary>
    Private _observedValues() As Double
    Private _expectedValues() As Double
    Private _sampleCount As Integer
    Private _standardDeviation As Double
    ''' <summary>
    ''' When an array is sized with ReDim, the number given is the upper bound, not the count. For
    ''' example, ReDim BoundaryIndexes(4) gives five slots, indexed 0 to 4, each starting at 0.
    ''' </summary>
    Private BoundaryIndexes() As Integer
    Private _boundaryValues() As Double
    Private _informationFractions() As Double
    Private _testStatistics() As Double
    Private _pValues() As Double
    Private OutputMode As Integer
    Private BreakParams As Reporting.Reporting2.BreakParmType
    ''' <summary>
    ''' The elements of a Reporting.Factors.FactorType array, once allocated, start at that type's
    ''' default. That means zeroed members if it is a structure, or Nothing if it is a class.
    ''' </summary>
    Private _factorLevels() As Reporting.Factors.FactorType
    ''' <summary>
    ''' This two-dimensional Object array is Nothing until sized. ReDim _dataGrid(2, 3) would give 3
    ''' by 4 slots, each Nothing, and ReDim Preserve can change only the last dimension.
    ''' </summary>
    Private _dataGrid(,) As Object
    Private _rowCount As Integer
    Private _columnCount As Integer
    Private _selectedIndex As Integer
    Private _lowerLimit As Double
    Private _upperLimit As Double
    Private TreatmentLabel As String
    Private _decimalPlaces As Integer
    Private _maxStages As Integer
    Private _outputFolder As String
    Private NumberFormat As String
    Private _groupName As String
    Private Sig1StgFormat As String
    Private _footerText As String
    Private DfFormat As String
    Private N1Format As String
    Private MaxValFormat As String
    Private PropsActFormat As String
    Private LastValueFormat As String
    Private _warningMessage As String
    Private _summaryText As String
    Private PercentFormat As String
    Private _templateName As String
    Private _exportFormat As String
    Private _versionText As String
    Private _authorName As String
    Private _panelForm As PanelFrm
    Private _stageIndexes() As Integer
    ''' <summary>
    ''' Fields typed from the Reporting namespaces follow the same default rule. A structure type
    ''' starts with every member zeroed, and a class type starts as Nothing.
    ''' </summary>
    Private _subjects() As Reporting.GroupSequentialPlotSetup.GSSubjectType
    Private SequentialParams As Reporting.GroupSequentialPlotSetup.GroupSequentialType
    Private _meanType As Reporting.GroupSequentialModule.GSMeanType
    Private _covariateFactors() As Reporting.Factors.FactorType
    Private _titleCaption As String
    Private _axisTitle As String
    Private _reportContext As Reporting.Reporting2.HeType
    Private _boundaryAlpha As Double
    Private _iterationCount As Integer
    Private _boxPlotLayout As Reporting.LegendDrawing.BoxPlotInStructure
    Private _inputMode As Enums._InputType
    Private _stageCount As Integer
    Private _looksCount As Integer
    Private FinalGroup As Integer
    Private CurrentStage As Integer
    Private _roundingDigits As Integer
    Private _lookCount As Integer
    Private _columnWidth As Integer
    Private _tolerance As Double
    Private _fontSize As Integer
    Private _valueKind As Reporting.Values.ValueType
    Private _rowHeight As Integer
    Private _displayName As String
    Private _looks() As Reporting.GroupSequentialModule.LookType
    Private _timeFactors() As Reporting.Factors.FactorType
    Private _xLabel As String
    Private _yLabel As String
    Private _zLabel As String
    Private _tickCount As Integer
    Private _missingValue As Double
    Private _seriesCount As Integer
    Private _pageIndex As Integer
    Private _lineWidth As Integer
    Private _simulationCount As Integer
    Private _gridColumns As Integer
    Private PanelObjects() As Reporting.Reporting2.PanelObjType
    Private RowValues() As Object
    Private _selectionMode As Integer
    Private _filterExpression As String
    Private _sortExpression As String
    Private _alphaSpending As Double
    Private _enrolledCount As Integer
    Private _dropoutCount As Integer
    Private _exportWidth As Integer
    Private SectionTitles() As String
    Private _rulers() As Reporting.Reporting2.RulerType
    Private TitleCount As Integer
    Private SectionLists() As Reporting.Reporting2.SectionListType
    Private _dataStartRow As Integer
    Private _dataEndRow As Integer
    Private _decimalScale As Integer
    Private _fontWeight As Integer
    Private _penWidth As Integer
    Private _borderWidth As Integer
    Private _marginLeft As Integer
    Private _marginTop As Integer
    Private _marginRight As Integer
    Private _marginBottom As Integer
    Private _paddingValue As Integer
    Private _axisFontSize As Integer
    Private _legendColumns As Integer
    Private _legendRows As Integer
    Private _plotIndex As Integer
    Private _plotCount As Integer
    Private _colorIndex As Integer
    Private _symbolIndex As Integer
    Private EnableOption1 As Integer
    Private EnableOption2 As Integer
    Private EnableOption3 As Integer
    Private SimulationFlag As Integer
    Private EnableOption5 As Integer
    Private EnableOption6 As Integer
    Private EnableOption7 As Integer
    Private EnableOption8 As Integer
    Private EnableOption9 As Integer
    Private EnableOption10 As Integer
    Private _replicateCount As Integer
    Private FirstGroupCountA As Integer
    Private FirstGroupCountB As Integer
    Private FirstGroupCountC As Integer
    Private FirstGroupCountD As Integer
    Private FirstGroupCountE As Integer
    Private FirstGroupCountF As Integer
    Private FirstGroupCountG As Integer
    Private FirstGroupCountH As Integer
    Private LoopOption1 As Integer
    Private LoopOption2 As Integer
    Private LoopOption3 As Integer
    Private LoopOption4 As Integer
    Private LoopOption5 As Integer
    Private LoopOption6 As Integer
    Private LoopOption7 As Integer
    Private _visibleColumns As Integer
    Private LoopOption8 As Integer
    Private LoopOption9 As Integer
    Private LoopOption10 As Integer
    Private LoopOption11 As Integer
    Private _scatterPlots() As Reporting.LegendStructures.ScatterPlotType
    Private _graphTitle As String
    Private _graphSubtitle As String
    ''' <summary>
    ''' An Object field can hold any value, and numbers stored in it are boxed. Reading one back as
    ''' a number therefore needs a conversion such as CDbl or CInt.
    ''' </summary>
    Private _cachedResult As Object
    Private _statisticValue As Double
    Private _minSampleCount As Integer
    Private _maxSampleCount As Integer
    Private _sourceObject As Object
    Private _targetObject As Object
    Private _contextObject As Object
    Private _tagObject As Object
    Private _dataSource As Object
    Private _valueSource As Object
    Private _mappingObject As Object
    Private _sessionObject As Object
    Private _bindingObject As Object
    Private _layoutIndex As Integer
    Private _minimumValueType As Reporting.Values.ValueType
    Private _maximumValueType As Reporting.Values.ValueType
    Private _ordinalNumber As Integer
    Private _startValueType As Reporting.Values.ValueType
    Private _endValueType As Reporting.Values.ValueType
    Private _offsetIndex As Integer
    Private _variableLabels As Integer
    Private _leftObject As Object
    Private _rightObject As Object
    Private _inputObject As Object
    Private _outputObject As Object
    Private _handlerObject As Object
    Private _listenerObject As Object
    Private _stateObject As Object
    Private _resultObject As Object
    Private _cacheObject As Object
    Private _pendingObject As Object
    Private _prefixText As String
    Private _suffixText As String
    Private _separatorText As String
    Private _placeholderText As String
    Private _keyObject As Object
    Private _valueObject As Object
    Private _extraObject As Object
    Private _metaObject As Object
    Private _helperObject As Object
    Private _wrapperObject As Object
    Private _dayCount As Integer
    Private _weekCount As Integer
    Private _monthCount As Integer
    Private _yearCount As Integer
    Private _hourCount As Integer
    Private _minuteCount As Integer
    Private _secondCount As Integer
    Private _lagCount As Integer
    Private _leadCount As Integer
    Private _blockSize As Integer
    Private _chunkSize As Integer
    Private _bufferSize As Integer
    Private _cacheSize As Integer
    Private _labelNames() As String
    Private _tickLabels() As String
    ''' <summary>
    ''' Double fields start at 0.0. Dividing by such a zero gives Infinity or NaN rather than
    ''' raising an exception, so an unset divisor fails silently.
    ''' </summary>
    Private _meanValue As Double
    Private _meanValues() As Double
    Private _varianceValue As Double
    Private _varianceValues() As Double
    Private _seriesNames() As String
    Private _categoryNames() As String
    Private _mappedObject As Object
    Private _sortIndex As Integer
    Private LineOneSuffix As String
    Private _interactionFactors() As Reporting.Factors.FactorType
    Private _randomSeed As Double
    ''' <summary>
    ''' A Boolean field starts as False, and _randomSeed starts at 0.0 until something assigns it.
    ''' </summary>
    Private _seedWasGenerated As Boolean

    ''' <summary>
    ''' The constructor has an empty body, so a new instance holds only default values. Any field
    ''' read before it is assigned returns 0, False or Nothing according to its type.
    ''' </summary>
    Public Sub New()
    End Sub
End Class
End Namespace
