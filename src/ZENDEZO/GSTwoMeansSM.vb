' Declares the private state of the GSTwoMeansSM class and nothing else: no constructor,
' initializer or method appears here, so each field starts at its Visual Basic default until
' something assigns it. Numeric fields start at 0, Boolean at False, and every String, Object,
' class reference and array starts as Nothing. The types drawn from the Reporting namespace
' include group-sequential designs, looks, factors, panels, rulers, sections and scatter plots,
' which sit beside scalar counters, labels and format strings.
Namespace ZENDEZO
Partial Public NotInheritable Class GSTwoMeansSM
    ''' <summary>
    ''' Starts at 0.0, so any running sum accumulates from zero unless it is reset before use.
    ''' </summary>
    Private RunningTotal As Double
    Private _title As String
    Private _subtitle As String
    Private _beta As Double
    Private _unitLabel As String
    ''' <summary>
    ''' Arrays declared with empty parentheses are Nothing, not zero-length, until they are assigned
    ''' or ReDim'd, so indexing them or reading Length first raises NullReferenceException.
    ''' </summary>
    Private _lowerBounds() As Double
    Private _upperBounds() As Double
    Private _stageCount As Integer
    Private _targetDifference As Double
    ''' <summary>
    ''' Same rule as the Double arrays: this Integer array is Nothing until allocated, and after
    ''' ReDim its elements start at 0.
    ''' </summary>
    Private ZTypes() As Integer
    Private _boundaryValues() As Double
    Private _informationFractions() As Double
    Private _alphaSpending() As Double
    Private _betaSpending() As Double
    Private ReportMode As Integer
    Private _breakParms As Reporting.Reporting2.BreakParmType
    Private _factorsPrimary() As Reporting.Factors.FactorType
    ''' <summary>
    ''' A two-dimensional Object array, so every cell can hold any type and numbers come back boxed;
    ''' it must be converted before arithmetic, and it is Nothing until dimensioned with two bounds.
    ''' </summary>
    Private _resultGrid(,) As Object
    Private _rowCount As Integer
    Private _columnCount As Integer
    Private _decimalPlaces As Integer
    Private _minValue As Double
    Private _maxValue As Double
    Private TestLabel As String
    Private _pageWidth As Integer
    Private _pageHeight As Integer
    Private _footerText As String
    ''' <summary>
    ''' Like all String fields here, this format starts as Nothing, not as an empty string, so
    ''' string methods called on it throw until a value is assigned.
    ''' </summary>
    Private MeanFormat As String
    Private _dateText As String
    Private StdDevFormat As String
    Private _versionText As String
    Private CountFormat As String
    Private MaxValFormat As String
    Private PropsFormat As String
    Private TotalFormat As String
    Private _markerStyle As String
    Private _fillPattern As String
    Private CIFormat As String
    Private _gridFormat As String
    Private _legendText As String
    Private _noteText As String
    Private _captionText As String
    ''' <summary>
    ''' A form reference that stays Nothing until a PanelFrm is assigned, so members must not be
    ''' called on it before that.
    ''' </summary>
    Private PlotPanel As PanelFrm
    Private _groupIndexes() As Integer
    Private Subjects() As Reporting.GroupSequentialPlotSetup.GSSubjectType
    Private Design As Reporting.GroupSequentialPlotSetup.GroupSequentialType
    Private _meanParams As Reporting.GroupSequentialModule.GSMeanType
    Private _factorsSecondary() As Reporting.Factors.FactorType
    Private _xLabel As String
    Private _yLabel As String
    Private Report As Reporting.Reporting2.HeType
    Private _stdDeviation As Double
    Private _replicateCount As Integer
    Private _boxPlotLayout As Reporting.LegendDrawing.BoxPlotInStructure
    ''' <summary>
    ''' An enum field starts at the underlying value 0, even if the enum defines no member with that
    ''' value.
    ''' </summary>
    Private _inputMode As Enums._InputType
    Private _seedValue As Integer
    Private _maxStages As Integer
    Private CurrentIndex As Integer
    Private _currentStage As Integer
    Private _firstStage As Integer
    ''' <summary>
    ''' Visual Basic identifiers ignore case but not underscores, so GroupCount and _groupCount are
    ''' two separate fields that can hold different values; the same holds for _currentStage and
    ''' _currentStage2 and for _sectionCount and _sectionCount2.
    ''' </summary>
    Private GroupCount As Integer
    Private _currentStage2 As Integer
    Private _riskRatio As Double
    Private _tailMode As Integer
    Private _valueKind As Reporting.Values.ValueType
    Private _factorVarNo As Integer
    Private _formulaText As String
    Private _looks() As Reporting.GroupSequentialModule.LookType
    Private _factorsTertiary() As Reporting.Factors.FactorType
    Private _leftLabel As String
    Private _rightLabel As String
    Private _bottomLabel As String
    Private _pointCount As Integer
    ''' <summary>
    ''' Holds 0.0 until assigned, so before that it cannot be told apart from a real zero.
    ''' </summary>
    Private MissingValue As Double
    Private _groupCount As Integer
    Private _sideIndex As Integer
    Private _repeatIndex As Integer
    Private _simulationCount As Integer
    Private _gridColumns As Integer
    Private _panelObjects() As Reporting.Reporting2.PanelObjType
    Private _selectedIndex As Integer
    Private _sourceName As String
    Private _targetName As String
    Private _spacing As Double
    Private _rowOffset As Integer
    Private _columnOffset As Integer
    Private _blockSize As Integer
    Private _sectionTitles() As String
    Private _rulers() As Reporting.Reporting2.RulerType
    Private _sectionCount As Integer
    Private _sectionLists() As Reporting.Reporting2.SectionListType
    Private _sectionIndex As Integer
    Private _sectionCount2 As Integer
    Private _widthUnits As Integer
    Private _heightUnits As Integer
    Private _marginLeft As Integer
    Private _marginRight As Integer
    Private _marginTop As Integer
    Private _marginBottom As Integer
    Private _fontSize As Integer
    Private _titleSize As Integer
    Private _labelSize As Integer
    Private _tickCount As Integer
    Private _tickLength As Integer
    Private _gridWidth As Integer
    Private _lineWidth As Integer
    Private _markerSize As Integer
    Private _dataColumn As Integer
    Private _dataRow As Integer
    ''' <summary>
    ''' These Integer switches all start at 0, and no Boolean type enforces a 0 or 1 range on them.
    ''' </summary>
    Private _enableSectionOne As Integer
    Private _enableSectionTwo As Integer
    Private _simulationFlag As Integer
    Private _enableSectionFour As Integer
    Private _enableSectionFive As Integer
    Private _enableSectionSix As Integer
    Private _enableSectionSeven As Integer
    Private _enableSectionEight As Integer
    Private _enableSectionNine As Integer
    Private _displayIndex As Integer
    Private _topBlockOne As Integer
    Private _topBlockTwo As Integer
    Private _topBlockThree As Integer
    Private _topBlockFour As Integer
    Private _topBlockFive As Integer
    Private _topBlockSix As Integer
    Private _topBlockSeven As Integer
    Private _loopBlockOne As Integer
    Private _loopBlockTwo As Integer
    Private _loopBlockThree As Integer
    Private _loopBlockFour As Integer
    Private _loopBlockFive As Integer
    Private _loopBlockSix As Integer
    Private _borderWidth As Integer
    Private _loopBlockSeven As Integer
    Private _loopBlockEight As Integer
    Private _loopBlockNine As Integer
    Private _loopBlockTen As Integer
    Private _scatterPlots() As Reporting.LegendStructures.ScatterPlotType
    Private _runLabel As String
    Private _resultLabel As String
    Private _lastResult As Object
    Private _meanEstimate As Double
    Private _countA As Integer
    Private _countB As Integer
    ''' <summary>
    ''' Object fields such as these caches, data sources and previews are late-bound: member calls
    ''' on them resolve only at run time and fail there if the stored object lacks the member or is
    ''' still Nothing.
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
    Private _runIndex As Integer
    ''' <summary>
    ''' _minimumValue and _maximumValue use Reporting.Values.ValueType, while _minValue and
    ''' _maxValue are plain Doubles, so the two pairs are separate storage and must be kept in step
    ''' by hand if both are used.
    ''' </summary>
    Private _minimumValue As Reporting.Values.ValueType
    Private _maximumValue As Reporting.Values.ValueType
    Private _stepIndex As Integer
    Private _startValue As Reporting.Values.ValueType
    Private _endValue As Reporting.Values.ValueType
    Private _anchorIndex As Integer
    Private VariableLabelIndex As Integer
    Private _dataSourceA As Object
    Private _dataSourceB As Object
    Private _dataSourceC As Object
    Private _dataSourceD As Object
    Private _dataSourceE As Object
    Private _dataSourceF As Object
    Private _dataSourceG As Object
    Private _dataSourceH As Object
    Private _dataSourceI As Object
    Private _dataSourceJ As Object
    Private _keyName As String
    Private _aliasName As String
    Private _dataFilePath As String
    Private _tempFilePath As String
    Private _previewA As Object
    Private _previewB As Object
    Private _previewC As Object
    Private _previewD As Object
    Private _previewE As Object
    Private _previewF As Object
    Private _cursorRow As Integer
    Private _cursorColumn As Integer
    Private _anchorRow As Integer
    Private _anchorColumn As Integer
    Private _focusRow As Integer
    Private _focusColumn As Integer
    Private _selectionStart As Integer
    Private _selectionEnd As Integer
    Private _searchIndex As Integer
    Private _matchCount As Integer
    Private _replaceCount As Integer
    Private _undoDepth As Integer
    Private _redoDepth As Integer
    ''' <summary>
    ''' The String arrays for labels, unit, series and category names are Nothing until assigned, as
    ''' with the numeric arrays.
    ''' </summary>
    Private _labelsList() As String
    Private _unitNames() As String
    Private _scaleRatio As Double
    Private _scaleValues() As Double
    Private _varianceEstimate As Double
    Private _varianceValues() As Double
    Private _seriesNames() As String
    Private _categoryNames() As String
    Private _overrideValue As Object
    Private _versionNumber As Integer
    Private _line1bText As String
    Private _factorsQuaternary() As Reporting.Factors.FactorType
    ''' <summary>
    ''' This Double reads 0.0 both before any assignment and after zero is assigned; the Boolean
    ''' below, which starts False, can record whether a seed was actually produced.
    ''' </summary>
    Private _randomSeed As Double
    Private _seedWasGenerated As Boolean
End Class
End Namespace
