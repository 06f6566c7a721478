' Holds the private state of a sealed class in the ZENDEZO namespace and declares no behavior of
' its own. The state is numeric counters and settings, strings, unbounded arrays, two-dimensional
' Object grids and fields typed with types from the Reporting namespace. Option Strict Off allows
' implicit narrowing conversions and late binding throughout, while Option Explicit On still
' requires every variable to be declared. Every field is Private and NotInheritable prevents
' subclasses, so only code inside the class can read or change these values. All fields start at
' their type defaults, so any code using them must assign or ReDim before relying on a value.
Option Strict Off
Option Explicit On

Imports RENLEVO

Namespace ZENDEZO
Partial Public NotInheritable Class GSTwoSurvNI

    'Private variables
    Private _iterationCount As Integer
    ''' <summary>
    ''' Numeric fields start at zero, so any division by one of them before assignment yields an
    ''' infinity or NaN for Double, or throws for Integer.
    ''' </summary>
    Private _tolerance As Double
    Private _stepSize As Double
    Private RunningTotal As Double
    ''' <summary>
    ''' String fields start as Nothing rather than an empty string, so calling an instance member
    ''' such as Length before assignment throws.
    ''' </summary>
    Private _titleText As String 'Title
    ''' <summary>
    ''' The Len function and the = operator treat Nothing as an empty string, while the Length
    ''' property throws on Nothing, so a check on these string fields behaves differently depending
    ''' on which form is used.
    ''' </summary>
    Private _subtitleText As String 'SubTitle
    Private _hazardRatio As Double
    Private _endpointLabel As String
    ''' <summary>
    ''' Arrays declared without bounds stay Nothing until a ReDim runs, so reading Length or any
    ''' element before that throws NullReferenceException.
    ''' </summary>
    Private _survivalTimes() As Double
    Private _survivalProbabilities() As Double
    ''' <summary>
    ''' Integer arithmetic in Visual Basic is overflow-checked by default, so a count that would
    ''' pass 2,147,483,647 throws OverflowException rather than wrapping to a negative value.
    ''' </summary>
    Private _timePointCount As Integer
    Private _accrualTime As Double
    Private _zTypes() As Integer
    Private _boundaryZ() As Double
    Private _boundaryProbabilities() As Double
    Private _informationFractions() As Double
    Private _cumulativeAlpha() As Double
    Private SuppressDetails As Integer
    ''' <summary>
    ''' Whether this starts as Nothing or as a zero-filled value depends on whether BreakParmType is
    ''' a class or a structure, and that decides whether a member access before assignment throws.
    ''' </summary>
    Private _breakParms As Reporting.Reporting2.BreakParmType
    ''' <summary>
    ''' Stays Nothing until ReDim, and after ReDim each element starts at the default of FactorType.
    ''' </summary>
    Private _factors() As Reporting.Factors.FactorType
    ''' <summary>
    ''' This two-dimensional array is Nothing until ReDim sets both bounds, and ReDim Preserve can
    ''' resize only its last dimension.
    ''' </summary>
    Private _gridValues(,) As Object
    Private _rowCount As Integer
    Private _columnCount As Integer
    Private _lookIndex As Integer
    Private _altBreakParameters As Reporting.Reporting2.BreakParmType
    Private _altFactors() As Reporting.Factors.FactorType
    ''' <summary>
    ''' Has the same two-dimensional Object shape as _gridValues, so the same ReDim rules apply, and
    ''' the two grids are sized independently of each other.
    ''' </summary>
    Private _gridDisplay(,) As Object
    Private _decimalPlaces As Integer
    Private _censoredLevel As Integer
    Private _eventLevel As Integer
    Private _lowerBound As Double
    Private _upperBound As Double
    Private _trialLabel As String
    Private _printWidth As Integer
    Private _pageNumber As Integer
    Private _xAxisLabel As String
    Private _numberFormat As String
    Private _legendText As String
    Private _noteText As String
    Private _fileName As String
    Private _countFormat As String
    ''' <summary>
    ''' Visual Basic identifiers ignore case but not underscores, so NumberFormat and _numberFormat
    ''' are two separate fields; adding or dropping the underscore on either would make the two
    ''' names clash.
    ''' </summary>
    Private NumberFormat As String
    Private _propsFormat As String
    Private _authorName As String
    Private ValueFormat As String
    Private _fontName As String
    Private _colorName As String
    Private _percentFormat As String
    Private _resultText As String
    Private _selectedIndex As Integer
    ''' <summary>
    ''' Because the type is qualified as Reporting.Values.ValueType, this field uses that type and
    ''' not System.ValueType.
    ''' </summary>
    Private _defaultValue As Reporting.Values.ValueType
    Private _lowerCurve() As Double
    Private _upperCurve() As Double
    Private _hypothesisLabel As String
    Private _captionText As String
    Private _commentText As String
    ''' <summary>
    ''' The unqualified PanelFrm is resolved through the enclosing ZENDEZO namespace or the imported
    ''' RENLEVO namespace.
    ''' </summary>
    Private _panelForm As PanelFrm

    Private _groupIndices() As Integer
    'Contains the types of subjects in the survival study
    Private _subjects() As Reporting.GroupSequentialPlotSetup.GSSubjectType
    Private _groupSequential As Reporting.GroupSequentialPlotSetup.GroupSequentialType
    Private _meanType As Reporting.GroupSequentialModule.GSMeanType
    Private _groupFactors() As Reporting.Factors.FactorType
    Private _tableTitle As String
    Private _tableSubtitle As String
    Private _report As Reporting.Reporting2.HeType
    Private _meanEstimate As Double
    ''' <summary>
    ''' The trailing digit makes this a field distinct from _iterationCount, so updating one never
    ''' changes the other.
    ''' </summary>
    Private _iterationCount2 As Integer
    Private _boxPlotLayout As Reporting.LegendDrawing.BoxPlotInStructure
    'the types of inputs for this procedure
    Private _inputType As Enums._InputType
    Private _significantDigits As Integer
    Private _minimumCount As Integer
    Private _groupIndex As Integer
    Private _currentStage As Integer
    Private _startIndex As Integer
    Private LookCount As Integer
    Private RecordedStages As Integer
    Private _standardDeviation As Double
    Private _sampleSize As Integer
    Private _thresholdValue As Reporting.Values.ValueType
    Private _factorVarNo As Integer
    Private _methodName As String
    Private _alpha1 As Double
    Private _alpha2 As Double
    Private _looks() As Reporting.GroupSequentialModule.LookType
    Private _covariateFactors() As Reporting.Factors.FactorType
    Private _dataFileName As String
    Private _configFileName As String
    Private _logFileName As String
    Private _numberOfRows As Integer
    Private DataStages As Integer
    Private _missingValue As Double
    Private _interimLook As Integer
    Private _finalLook As Integer
    Private _looksRemaining As Integer
    Private _simulationCount As Integer
    Private _eventStage As Integer
    Private _censorCount As Integer
    Private _followUpMonths As Integer
    Private _panelObjects() As Reporting.Reporting2.PanelObjType
    ''' <summary>
    ''' Each element is typed Object, so value types stored here are boxed and read back late-bound
    ''' under Option Strict Off.
    ''' </summary>
    Private _rowValues() As Object
    Private _panelIndex As Integer
    Private _epsilon As Double
    ''' <summary>
    ''' Alpha is a field separate from _alpha1 and _alpha2, and Beta is likewise its own Double,
    ''' each starting at zero.
    ''' </summary>
    Private Alpha As Double
    Private _accrualLabel As String
    Private _followUpLabel As String
    Private Beta As Double
    Private _censoringRate As Double
    Private _indicationText As String
    Private _studyPeriodText As String
    Private CurrentSubject As Integer
    Private _dropoutCount As Integer
    Private _crossoverCount As Integer
    Private _pageTitles() As String
    Private _rulers() As Reporting.Reporting2.RulerType
    Private _sectionIndex As Integer
    Private _sectionLists() As Reporting.Reporting2.SectionListType
    Private _sectionCount As Integer
    Private _tickCount As Integer
    Private _gridLines As Integer
    Private _marginLeft As Integer
    Private _marginRight As Integer
    Private _marginTop As Integer
    Private _marginBottom As Integer
    Private _labelFontSize As Integer
    Private _titleFontSize As Integer
    Private _axisFontSize As Integer
    Private _legendColumns As Integer
    Private _plotWidth As Integer
    Private _plotHeight As Integer
    Private _pixelOffsetX As Integer
    Private _pixelOffsetY As Integer
    Private _zoomLevel As Integer
    Private _scaleFactor As Integer
    Private _markerSize As Integer
    ''' <summary>
    ''' These flags are Integers, not Booleans; under Option Strict Off they can be tested directly
    ''' in an If, where zero counts as False and any other value as True, and assigning True to one
    ''' stores -1.
    ''' </summary>
    Private _printSummaryFlag As Integer
    Private _printTotalsFlag As Integer
    Private _simulationFlag As Integer
    Private _printRatioFlag As Integer
    Private _printLimitFlag As Integer
    Private _printBoundFlag As Integer
    Private _printCurveFlag As Integer
    Private _printMarginFlag As Integer
    Private _printSpendFlag As Integer
    Private _pageCount As Integer
    Private _showIntroFlag As Integer
    Private _showDetailFlag As Integer
    Private _showTotalsFlag As Integer
    Private _showLimitFlag As Integer
    Private _showBoundFlag As Integer
    Private _showCurveFlag As Integer
    Private _showSpendFlag As Integer
    Private _repeatSummaryFlag As Integer
    Private _repeatPanelFlag As Integer
    Private _repeatTotalsFlag As Integer
    Private _repeatPowerFlag As Integer
    Private _repeatRatioFlag As Integer
    Private _repeatLimitFlag As Integer
    Private _rowHeight As Integer
    Private _repeatBoundFlag As Integer
    Private _repeatCurveFlag As Integer
    Private _repeatMarginFlag As Integer
    Private _repeatSpendFlag As Integer
    Private _scatterPlots() As Reporting.LegendStructures.ScatterPlotType
    ''' <summary>
    ''' Assigning one Double array field to another copies only the reference, so both names then
    ''' see the same elements; a later ReDim without Preserve gives the resized field a new array.
    ''' </summary>
    Private _timePoints() As Double
    Private _scatterY() As Double
    Private _scatterIndex As Integer
    Private _scaleValue As Reporting.Values.ValueType
    Private Decimals As Integer
    Private BoundaryLabel As String
    Private _timeScale As Double
    Private _scaleUnit As String
    Private _scaleFormat As String
    Private _selectedItem As Object
    Private _selectedValue As Double
    Private _selectionStart As Integer
    Private _selectionEnd As Integer

    ''' <summary>
    ''' Option Strict Off makes member calls on these Object fields late-bound, so a misspelled
    ''' member or wrong argument type compiles and fails only when that line runs.
    ''' </summary>
    Private _sourceItem As Object
    Private _targetItem As Object
    Private _listItem As Object
    Private _comboItem As Object
    Private _menuItem As Object
    Private _toolItem As Object
    Private _tagItem As Object
    Private _dataItem As Object
    Private _extraItem As Object

    Private _bufferSize As Integer
    Private _minimumValue As Reporting.Values.ValueType
    Private _maximumValue As Reporting.Values.ValueType
    Private _bufferOffset As Integer
    Private _midpointValue As Reporting.Values.ValueType
    Private _stepValue As Reporting.Values.ValueType
    Private _dataOffset As Integer
    Private _variableLabels As Integer
    ''' <summary>
    ''' These Object fields start as Nothing; test them with Is Nothing before any member access,
    ''' which is late-bound under Option Strict Off.
    ''' </summary>
    Private _cellValue As Object
    Private _headerValue As Object
    Private _footerValue As Object
    Private _rowValue As Object
    Private _columnValue As Object
    Private _cellTag As Object
    Private _cellFormat As Object
    Private _cellStyle As Object
    Private _cellBorder As Object
    Private _cellFill As Object
    Private _fontFamily As String
    Private _backColorName As String
    Private _foreColorName As String
    Private _borderColorName As String
    Private _gridColorName As String
    Private _highlightColorName As String

    Private _selectedRowValue As Object
    Private _selectedColumnValue As Object
    Private _previousValue As Object
    Private _nextValue As Object
    Private _originalValue As Object
    Private _modifiedValue As Object
    Private _sortIndex As Integer
    Private _sortDirection As Integer
    Private _filterIndex As Integer
    Private _filterCount As Integer
    Private _groupCount As Integer
    Private _groupLevel As Integer
    Private _nodeIndex As Integer
    Private _nodeDepth As Integer
    Private _nodeCount As Integer
    Private _leafCount As Integer
    Private _branchCount As Integer
    Private _treeDepth As Integer
    Private _treeIndex As Integer
    ''' <summary>
    ''' After ReDim, each String element is still Nothing, not an empty string, until it is
    ''' assigned.
    ''' </summary>
    Private _labelArray() As String
    Private _noteArray() As String
    Private _weightValue As Double
    ''' <summary>
    ''' ReDim _weights(3) creates four elements indexed 0 through 3, because the bound given is the
    ''' upper index, not the length; all of them start at zero.
    ''' </summary>
    Private _weights() As Double
    Private _biasValue As Double
    Private _biasValues() As Double
    Private _titleArray() As String
    Private _subtitleArray() As String
    Private _annotationObject As Object
    Private _annotationTarget As Object
    Private _annotationSource As Object
    Private _annotationIndex As Integer
    Private _annotationText As String
    Private _effectFactors() As Reporting.Factors.FactorType
    Private _interactionFactors() As Reporting.Factors.FactorType
    Private _nuisanceFactors() As Reporting.Factors.FactorType
    Private _reportLinePrefix As String
    Private _reportLineSuffix As String
    ''' <summary>
    ''' Stored as Double, so converting it with CInt rounds to the nearest integer with ties going
    ''' to the even one, for example 2.5 becomes 2 and 3.5 becomes 4.
    ''' </summary>
    Private _randomSeed As Double
    ''' <summary>
    ''' Starts as False until assigned.
    ''' </summary>
    Private _seedWasGenerated As Boolean

End Class
End Namespace
