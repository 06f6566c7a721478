' Declares the private state of the sealed class GSOneSurvNI, which cannot be subclassed: scalar
' numbers, strings, arrays, two-dimensional Object grids, Object slots and values of types from
' the Reporting namespace. No field has an initializer, so each one starts at its type's default
' and keeps it until some method assigns it. The System.Math import lets Math's shared members be
' called without the Math prefix.
Imports RENLEVO
Imports System.Math
Imports RENLEVO.DesignGeneral


Namespace ZENDEZO
Partial Public NotInheritable Class GSOneSurvNI
	''' <summary>
	''' Integer fields start at 0. Integer division with \ by a zero field throws
	''' DivideByZeroException, while / converts both operands to Double and does not throw.
	''' </summary>
	Private IntegrationSteps As Integer
	''' <summary>
	''' Double fields start at 0.0. Dividing by one before it is assigned gives Infinity or NaN
	''' rather than an exception, and that result then spreads silently through later arithmetic.
	''' </summary>
	Private _alphaLevel As Double
	Private AccrualRate As Double
	Private _previousStatistic As Double
	''' <summary>
	''' String fields start as Nothing, not as an allocated string. Calling an instance member such
	''' as Length or Trim on one before assignment throws NullReferenceException.
	''' </summary>
	Private _titleText As String
	Private _outputFileName As String
	Private _meanDifference As Double
	Private _statusMessage As String
	''' <summary>
	''' An array declared with empty parentheses is Nothing until a ReDim or an assignment gives it
	''' storage. Indexing it or reading Length before then throws NullReferenceException. After
	''' ReDim x(n) it holds n + 1 elements, indexed 0 through n; for example, ReDim x(4) gives five
	''' slots.
	''' </summary>
	Private _boundaryValues() As Double
	Private _spendingValues() As Double
	Private _stageCount As Integer
	Private _sampleRatio As Double
	''' <summary>
	''' The same unallocated-array rule applies to Integer arrays. After a ReDim without Preserve,
	''' every element is reset to 0.
	''' </summary>
	Private ZTypes() As Integer
	Private _upperBounds() As Double
	Private _lowerBounds() As Double
	Private _probabilities() As Double
	Private _zScores() As Double
	Private _stageFlag As Integer
	''' <summary>
	''' The value held here depends on whether BreakParmType is a structure or a class. A structure
	''' starts with every member at its default; a class reference starts as Nothing.
	''' </summary>
	Private Breaks As Reporting.Reporting2.BreakParmType
	Private _factorsA() As Reporting.Factors.FactorType
	''' <summary>
	''' A two-dimensional array is Nothing until it is allocated. Each element is typed Object, so a
	''' value read from it must be converted before it can be used in numeric or string operations.
	''' </summary>
	Private _gridCells(,) As Object
	Private _rowCount As Integer
	Private _columnCount As Integer
	Private _pageIndex As Integer
	Private _secondBreakParameter As Reporting.Reporting2.BreakParmType
	Private _secondFactors() As Reporting.Factors.FactorType
	Private _secondGridCells(,) As Object
	''' <summary>
	''' The Integer counters and indexes in this block all start at 0, which is a valid array index.
	''' Until they are assigned, they can point at slot 0 without anything signalling that they were
	''' never set.
	''' </summary>
	Private _maxRows As Integer
	Private _censoredLevel As Integer
	Private _eventLevel As Integer
	Private _lowerLimit As Double
	Private _upperLimit As Double
	Private _nameText As String
	Private _decimalPlaces As Integer
	Private _fontSize As Integer
	Private _subjectLabel As String
	Private _formatText As String
	Private _timeLabel As String
	Private _sig2Format As String
	Private _xAxisLabel As String
	Private _n1Format As String
	Private _maxValFormat As String
	Private _propsActFormat As String
	Private _headerText As String
	Private _displayFormat As String
	Private _exportPath As String
	Private _templateName As String
	Private _percentFormat As String
	Private _versionText As String
	Private _selectedIndex As Integer
	Private _primaryValue As Reporting.Values.ValueType
	''' <summary>
	''' These Double arrays start as Nothing. ReDim Preserve keeps existing values when an array is
	''' resized, but it can change only the last dimension.
	''' </summary>
	Private _primaryValues() As Double
	Private _secondaryValues() As Double
	Private _dataFilePath As String
	Private _colorScheme As String
	Private _fontFamily As String
	Private PanelForm As PanelFrm
	Private _panelIndexes() As Integer
	Private Subjects() As Reporting.GroupSequentialPlotSetup.GSSubjectType
	Private Design As Reporting.GroupSequentialPlotSetup.GroupSequentialType
	Private MeanType As Reporting.GroupSequentialModule.GSMeanType
	Private _interactionFactors() As Reporting.Factors.FactorType
	Private _dataSource As String
	Private _dataSourceAlias As String
	Private Header As Reporting.Reporting2.HeType
	Private _effectSize As Double
	Private _iterationCount As Integer
	Private _boxPlotStructure As Reporting.LegendDrawing.BoxPlotInStructure
	Private _inputMode As Enums._InputType
	Private _columnIndex As Integer
	Private _rowIndex As Integer
	Private FinalStageNumber As Integer
	Private CurrentStage As Integer
	Private _tickCount As Integer
	Private MaxStage As Integer
	Private ActiveStageCount As Integer
	Private _lineWidth As Double
	Private _pointCount As Integer
	Private _secondaryValue As Reporting.Values.ValueType
	Private _factorVarNo As Integer
	Private _sortKey As String
	Private DesignVariance As Double
	Private _maxValue As Double
	Private Looks() As Reporting.GroupSequentialModule.LookType
	Private _factorLevels() As Reporting.Factors.FactorType
	Private _prefixText As String
	Private _suffixText As String
	Private _separatorText As String
	Private _firstRow As Integer
	Private ActiveLookCount As Integer
	Private MissingValue As Double
	Private _firstColumn As Integer
	Private _lastColumn As Integer
	Private _visibleRows As Integer
	Private _simulationCount As Integer
	Private _repeatCount As Integer
	Private _offsetX As Integer
	Private _offsetY As Integer
	Private _panelObjects() As Reporting.Reporting2.PanelObjType
	Private _debugLevel As Integer
	Private SpendingParameter As Double
	Private _alphaSpending As Double
	Private _cachePath As String
	Private _logPath As String
	Private _powerSpending As Double
	Private _marginRight As Double
	Private _marginText As String
	Private _pageTitle As String
	Private CurrentRow As Integer
	Private _pageWidth As Integer
	Private _pageHeight As Integer
	Private SectionTitles() As String
	Private _rulers() As Reporting.Reporting2.RulerType
	Private SectionIndex As Integer
	Private SectionLists() As Reporting.Reporting2.SectionListType
	Private _sectionCount As Integer
	Private _sectionIndex As Integer
	Private _digits As Integer
	Private _precision As Integer
	Private _minDigits As Integer
	Private _maxDigits As Integer
	Private _startYear As Integer
	Private _endYear As Integer
	Private _stepCount As Integer
	Private _stepIndex As Integer
	Private _colorIndex As Integer
	Private _shadeCount As Integer
	Private _dashLength As Integer
	Private _dotSize As Integer
	Private _arrowSize As Integer
	Private _borderWidth As Integer
	Private _paddingLeft As Integer
	Private _paddingRight As Integer
	''' <summary>
	''' The fields in this run are typed Integer, not Boolean, so they can hold any integer value,
	''' not only 0 and 1. Any test against them must match how they are assigned.
	''' </summary>
	Private HasSummaryTable As Integer
	Private HasBoundaryTable As Integer
	Private SimulationFlag As Integer
	Private HasFutilityTable As Integer
	Private HasEfficacyPlot As Integer
	Private HasSampleTable As Integer
	Private HasConditionalTable As Integer
	Private HasRepeatTable As Integer
	Private HasDetailTable As Integer
	Private _curveIndex As Integer
	Private HasHazardSection As Integer
	Private HasPanelSection As Integer
	Private HasStageSection As Integer
	Private HasPlotSection As Integer
	Private HasRatioSection As Integer
	Private HasCurveSection As Integer
	Private HasTrendSection As Integer
	Private HasIntervalSection As Integer
	Private HasIntervalPanel As Integer
	Private HasIntervalTable As Integer
	Private HasIntervalPlot As Integer
	Private HasIntervalCurve As Integer
	Private HasIntervalRatio As Integer
	Private _batchSize As Integer
	Private HasIntervalTrend As Integer
	Private HasIntervalDetail As Integer
	Private HasIntervalRepeat As Integer
	Private HasIntervalSummary As Integer
	Private _scatterPlots() As Reporting.LegendStructures.ScatterPlotType
	''' <summary>
	''' An unallocated Double array, like the ones above. After ReDim, its elements start at 0.0.
	''' </summary>
	Private StageTimes() As Double
	Private _yValues() As Double
	Private _plotCount As Integer
	Private _thresholdValue As Reporting.Values.ValueType
	Private _analysisIndex As Integer
	Private _summaryText As String
	Private TimeScale As Double
	Private _seriesLabel As String
	Private _seriesName As String
	''' <summary>
	''' Object fields start as Nothing. A value type stored in one is boxed, so changing the stored
	''' copy does not change the original variable.
	''' </summary>
	Private _userData As Object
	Private _tolerance As Double
	Private _iterationLimit As Integer
	Private _convergenceCount As Integer
	Private _defaultValue As Object
	Private _minimumValue As Object
	Private _maximumValue As Object
	Private _stepValue As Object
	Private _startValue As Object
	Private _endValue As Object
	Private _referenceValue As Object
	Private _previousValue As Object
	Private _nextValue As Object
	Private _buildCount As Integer
	Private _upperValue As Reporting.Values.ValueType
	Private _lowerValue As Reporting.Values.ValueType
	Private _resultCount As Integer
	Private _firstValue As Reporting.Values.ValueType
	Private _lastValue As Reporting.Values.ValueType
	Private _resultIndex As Integer
	Private _variableLabels As Integer
	Private _cachedObject As Object
	Private _cachedValue As Object
	Private _pendingObject As Object
	Private _pendingValue As Object
	Private _outputObject As Object
	Private _outputValue As Object
	Private _inputObject As Object
	Private _inputValue As Object
	Private _initialValue As Object
	Private _finalValue As Object
	Private _keyName As String
	Private _valueName As String
	Private _unitName As String
	Private _formatName As String
	Private _styleName As String
	Private _themeName As String
	Private _brushObject As Object
	Private _penObject As Object
	Private _fontObject As Object
	Private _iconObject As Object
	Private _imageObject As Object
	Private _cursorObject As Object
	Private _indentLevel As Integer
	Private _nestingDepth As Integer
	Private _columnWidth As Integer
	Private _rowHeight As Integer
	Private _headerHeight As Integer
	Private _footerHeight As Integer
	Private _gapWidth As Integer
	Private _gapHeight As Integer
	Private _tabIndex As Integer
	Private _focusIndex As Integer
	Private _clickCount As Integer
	Private _dragThreshold As Integer
	Private _dropIndex As Integer
	''' <summary>
	''' Once String arrays are allocated, each element starts as Nothing rather than as an allocated
	''' string.
	''' </summary>
	Private _labelNames() As String
	Private _unitNames() As String
	Private _sampleMean As Double
	Private _sampleVariances() As Double
	Private _sampleDeviation As Double
	Private _sampleWeights() As Double
	Private _rowLabels() As String
	Private _columnLabels() As String
	Private _leftObject As Object
	Private _rightObject As Object
	Private _middleObject As Object
	Private _rowTotal As Integer
	Private _exportName As String
	''' <summary>
	''' Arrays of Reporting.Factors.FactorType follow the same allocation rule. They must be given
	''' storage before any element is read or written.
	''' </summary>
	Private _rowFactors() As Reporting.Factors.FactorType
	Private _columnFactors() As Reporting.Factors.FactorType
	Private _summaryFactors() As Reporting.Factors.FactorType
	Private TitlePrefix As String
	Private TitleSuffix As String
	Private _randomSeed As Double
	''' <summary>
	''' Like every Boolean field without an initializer, this one starts as False.
	''' </summary>
	Private _seedWasGenerated As Boolean
End Class
End Namespace
