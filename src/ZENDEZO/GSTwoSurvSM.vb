' Declares only private instance fields: integer, double and boolean scalars, strings, one- and
' two-dimensional arrays, Object slots, and values typed from the Reporting namespaces, a PanelFrm
' and an Enums input type. None is Shared, so each instance keeps its own copy of every value.
' Because all are Private, only this class's own members can read or change them. The class is
' NotInheritable, so no subclass can extend this state. No field has an initializer, so each one
' holds its type's default until a member assigns it.
Namespace ZENDEZO
Partial Public NotInheritable Class GSTwoSurvSM
    ''' <summary>
    ''' Integer and Double fields such as this one start at 0, so code that reads them before any
    ''' assignment gets zero silently instead of an error.
    ''' </summary>
    Private _iterations As Integer
    Private _tolerance As Double
    Private _alpha As Double
    Private _lastValue As Double
    ''' <summary>
    ''' String fields start as Nothing, so calling a member such as Length on one before it is
    ''' assigned throws a NullReferenceException.
    ''' </summary>
    Private _title As String
    Private _subtitle As String
    Private _hazardRatio As Double
    Private _label As String
    ''' <summary>
    ''' Array fields like this one are Nothing until they are allocated with ReDim or assigned, so
    ''' indexing them, reading Length or taking UBound first will throw.
    ''' </summary>
    Private _timeGrid As Double()
    Private _survivalCurve As Double()
    Private _samples As Integer
    Private _sigma As Double
    Private LookFlags As Integer()
    Private _times As Double()
    Private _weights As Double()
    Private _boundaries As Double()
    Private _bounds As Double()
    Private _hideDetails As Integer
    Private _breakParams As Reporting.Reporting2.BreakParmType
    Private _factorsA As Reporting.Factors.FactorType()
    ''' <summary>
    ''' A rectangular two-dimensional array whose elements are typed Object. Numbers stored in it
    ''' are boxed and must be converted back when read. Its extents come from GetUpperBound(0) and
    ''' GetUpperBound(1), and it stays Nothing until allocated.
    ''' </summary>
    Private _gridCells As Object(,)
    Private _rowCount As Integer
    Private _columnCount As Integer
    Private _tableRows As Integer
    Private _breakParmAlt As Reporting.Reporting2.BreakParmType
    Private _factorsB As Reporting.Factors.FactorType()
    ''' <summary>
    ''' Same shape and element rules as _gridCells: Object elements in a rectangular two-dimensional
    ''' array, Nothing until allocated.
    ''' </summary>
    Private _gridValues As Object(,)
    Private _pageIndex As Integer
    Private _pageOffset As Integer
    Private _eventLevel As Integer
    Private _lowerLimit As Double
    Private _upperLimit As Double
    Private _designLabel As String
    Private _decimalPlaces As Integer
    Private _maxIterations As Integer
    Private _unitLabel As String
    Private _meanFormat As String
    Private _yAxisTitle As String
    Private _footerText As String
    Private _headerText As String
    Private _nFormat As String
    Private _diffFormat As String
    Private _percentFormat As String
    Private _treatmentName As String
    Private _powerFormat As String
    Private _endpointName As String
    Private _caption As String
    Private _percentFormat2 As String
    Private _dateText As String
    Private _seedValue As Integer
    Private _valueOne As Reporting.Values.ValueType
    Private _survivalEstimates As Double()
    Private _hazardEstimates As Double()
    Private _dataSource As String
    Private _reportTitle As String
    Private _resultText As String
    ''' <summary>
    ''' Only a reference to a PanelFrm is declared here. No instance is created, so it is Nothing
    ''' until a member assigns one.
    ''' </summary>
    Private _panelForm As PanelFrm
    Private _sampleSizes As Integer()
    Private _subjects As Reporting.GroupSequentialPlotSetup.GSSubjectType()
    Private _groupSequential As Reporting.GroupSequentialPlotSetup.GroupSequentialType
    Private _meanSpec As Reporting.GroupSequentialModule.GSMeanType
    Private _factorsC As Reporting.Factors.FactorType()
    Private _methodName As String
    Private _sourceName As String
    Private _report As Reporting.Reporting2.HeType
    Private _meanValue As Double
    Private _rankIndex As Integer
    Private _boxPlotStructure As Reporting.LegendDrawing.BoxPlotInStructure
    Private _inputType As Enums._InputType
    Private _levelCount As Integer
    Private _rowIndex As Integer
    Private _finalRow As Integer
    Private _currentStage As Integer
    Private _minTick As Integer
    Private LookCount As Integer
    Private FinalStage As Integer
    Private _stepSize As Double
    Private _groupIndex As Integer
    Private _valueTwo As Reporting.Values.ValueType
    Private _factorVarNo As Integer
    Private _legendText As String
    Private _boundary1 As Double
    Private _boundary2 As Double
    Private _looks As Reporting.GroupSequentialModule.LookType()
    Private _factorsD As Reporting.Factors.FactorType()
    Private _axisLabel As String
    Private _gridLabel As String
    Private _tickFormat As String
    Private _pointCount As Integer
    Private DataStages As Integer
    Private MissingValue As Double
    Private _colorIndex As Integer
    Private _fontSize As Integer
    Private _spacing As Integer
    Private _simulationCount As Integer
    Private _marginLeft As Integer
    Private _marginRight As Integer
    Private _marginTop As Integer
    Private _panelObjects As Reporting.Reporting2.PanelObjType()
    ''' <summary>
    ''' A one-dimensional Object array, so each element can hold a value of any type. Value types
    ''' are boxed and need conversion when read back.
    ''' </summary>
    Private _cells As Object()
    Private _itemCount As Integer
    Private _increment As Double
    Private _spendingAlpha As Double
    Private _minLabel As String
    Private _maxLabel As String
    Private _spendingBeta As Double
    Private _scaleY As Double
    Private _rulerLabel As String
    Private _sectionLabel As String
    Private CurrentRow As Integer
    Private _currentColumn As Integer
    Private _sectionOffset As Integer
    Private _rulerLabels As String()
    Private _rulers As Reporting.Reporting2.RulerType()
    Private _sectionIndex As Integer
    Private _sectionLists As Reporting.Reporting2.SectionListType()
    Private _listIndex As Integer
    Private _listCount As Integer
    Private _cellWidth As Integer
    Private _cellHeight As Integer
    Private _cellPadding As Integer
    Private _cellSpacing As Integer
    Private _headerHeight As Integer
    Private _footerHeight As Integer
    Private _columnWidth As Integer
    Private _rowHeight As Integer
    Private _highlightIndex As Integer
    Private _selectedIndex As Integer
    Private _hoverIndex As Integer
    Private _dragIndex As Integer
    Private _anchorIndex As Integer
    Private _focusIndex As Integer
    Private _undoDepth As Integer
    Private _redoDepth As Integer
    Private _hasFirstPanel As Integer
    Private _hasSecondPanel As Integer
    Private _simulationFlag As Integer
    Private _hasFourthPanel As Integer
    Private _hasFifthPanel As Integer
    Private _hasSixthPanel As Integer
    Private _hasSeventhPanel As Integer
    Private _hasEighthPanel As Integer
    Private _hasNinthPanel As Integer
    Private _shadowBlur As Integer
    Private _topOptionA As Integer
    Private _topOptionB As Integer
    Private _topOptionC As Integer
    Private _topOptionD As Integer
    Private _topOptionE As Integer
    Private _topOptionF As Integer
    Private _topOptionG As Integer
    Private _repeatOptionA As Integer
    Private _repeatOptionB As Integer
    Private _repeatOptionC As Integer
    Private _repeatOptionD As Integer
    Private _repeatOptionE As Integer
    Private _repeatOptionF As Integer
    Private _arrowSize As Integer
    Private _repeatOptionG As Integer
    Private _repeatOptionH As Integer
    Private _repeatOptionI As Integer
    Private _repeatOptionJ As Integer
    Private _scatterPlots As Reporting.LegendStructures.ScatterPlotType()
    Private _stageTimes As Double()
    Private _yValues As Double()
    Private _pointIndex As Integer
    Private _valueThree As Reporting.Values.ValueType
    Private _numberOfLooks As Integer
    Private _summaryText As String
    Private _timeScale As Double
    Private _pointNote As String
    Private _pointTag As String
    ''' <summary>
    ''' Typed Object, so it can hold any reference or boxed value. Code reading it must convert it
    ''' to the expected type before using it as a number or string.
    ''' </summary>
    Private _pointData As Object
    Private _pointScore As Double
    Private _pointRank As Integer
    Private _pointGroup As Integer
    ''' <summary>
    ''' The nine Object slots from here through _objectI share one rule: each starts as Nothing and
    ''' accepts any value, so every read needs a cast or conversion.
    ''' </summary>
    Private _objectA As Object
    Private _objectB As Object
    Private _objectC As Object
    Private _objectD As Object
    Private _objectE As Object
    Private _objectF As Object
    Private _objectG As Object
    Private _objectH As Object
    Private _objectI As Object
    Private _tempIndex As Integer
    Private _valueFour As Reporting.Values.ValueType
    Private _valueFive As Reporting.Values.ValueType
    Private _tempCount As Integer
    Private _valueSix As Reporting.Values.ValueType
    Private _valueSeven As Reporting.Values.ValueType
    Private _tempOffset As Integer
    Private VariableLabelId As Integer
    ''' <summary>
    ''' The cache fields typed Object, here and from _cacheK on, also start as Nothing. A check for
    ''' Nothing is needed before any member is used on one of them.
    ''' </summary>
    Private _cacheA As Object
    Private _cacheB As Object
    Private _cacheC As Object
    Private _cacheD As Object
    Private _cacheE As Object
    Private _cacheF As Object
    Private _cacheG As Object
    Private _cacheH As Object
    Private _cacheI As Object
    Private _cacheJ As Object
    Private _stringA As String
    Private _stringB As String
    Private _stringC As String
    Private _stringD As String
    Private _stringE As String
    Private _stringF As String
    Private _cacheK As Object
    Private _cacheL As Object
    Private _cacheM As Object
    Private _cacheN As Object
    Private _cacheO As Object
    Private _cacheP As Object
    Private _counterA As Integer
    Private _counterB As Integer
    Private _counterC As Integer
    Private _counterD As Integer
    Private _counterE As Integer
    Private _counterF As Integer
    Private _counterG As Integer
    Private _counterH As Integer
    Private _counterI As Integer
    Private _counterJ As Integer
    Private _counterK As Integer
    Private _counterL As Integer
    Private _counterM As Integer
    ''' <summary>
    ''' String arrays start as Nothing rather than as zero-length arrays. A For Each or a Length
    ''' check on them before assignment throws instead of doing nothing.
    ''' </summary>
    Private _labelsA As String()
    Private _labelsB As String()
    Private _meanScore As Double
    Private _scoreVector As Double()
    Private _varianceScore As Double
    Private _varianceVector As Double()
    Private _namesA As String()
    Private _namesB As String()
    Private _objectJ As Object
    Private _objectK As Object
    Private _objectL As Object
    Private _indexValue As Integer
    Private _indexLabel As String
    Private _factorsE As Reporting.Factors.FactorType()
    Private _factorsF As Reporting.Factors.FactorType()
    Private _factorsG As Reporting.Factors.FactorType()
    Private _headerLine1 As String
    Private _headerLine2 As String
    ''' <summary>
    ''' Declared as Double rather than Integer, so it starts at 0.0 and can hold a fractional value.
    ''' </summary>
    Private _randomSeed As Double
    ''' <summary>
    ''' A Boolean defaults to False, so a fresh instance starts with this flag False and _randomSeed
    ''' at 0.0 until some member sets them.
    ''' </summary>
    Private _seedWasGenerated As Boolean
End Class
End Namespace
