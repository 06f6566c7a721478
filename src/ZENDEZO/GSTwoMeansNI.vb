' Declares the private state of the partial class GSTwoMeansNI and brings spreadsheet, charting,
' text-control and reporting namespaces into scope. These Imports apply to this file only. Because
' the class is Partial, every other Partial declaration of GSTwoMeansNI in the ZENDEZO namespace
' compiles into the same class and can use these private fields. No field has an initializer, so
' each starts at its type's default value. NotInheritable means no subclass can extend this state.
Imports GrapeCity.Spreadsheet
Imports Nevron
Imports Nevron.Chart
Imports Nevron.Chart.WinForm
Imports Nevron.Presentation
Imports TXTextControl
Imports TXTextControl.Windows.Forms
Imports FarPoint.Win.Spread
Imports Reporting.GroupSequentialPlotSetup
Imports Reporting.Factors
Imports Reporting.GroupSequentialModule
Imports Reporting.Reporting2
Imports Reporting.LegendDrawing
Imports Reporting.LegendStructures

Namespace ZENDEZO
Partial Public NotInheritable Class GSTwoMeansNI

#Region " PRIVATE VARIABLE DECLARATIONS "

    ''' <summary>
    ''' Double fields such as this one start at 0.0. Code that reads them before they are assigned
    ''' gets zero, not an error.
    ''' </summary>
    Private _cumulativeSpent As Double

    Private _titleText As String

    Private _xAxisLabel As String

    Private _boundaryValue As Double


    Private _fileName As String

    ''' <summary>
    ''' The colon lets two separate private fields share one line. Neither array is given a size, so
    ''' both stay Nothing until ReDim or an array assignment creates them. Indexing either one
    ''' before that raises a NullReferenceException.
    ''' </summary>
    Private _timeBoundaries() As Double : Private _zValues() As Double


    Private _numberOfLooks As Integer : Private _testStatistic As Double
    Private _boundaryFlags() As Integer

    ''' <summary>
    ''' In a comma list, each name that carries its own "()" is a one-dimensional Double array. A
    ''' name in the same list without "()" is a single Double, as _meanDifference on the line with
    ''' _standardDeviation shows.
    ''' </summary>
    Private _informationFractions() As Double, _lowerBounds() As Double
    Private _upperBounds() As Double, _driftValues() As Double
    Private _reportMode As Integer
    Private _breakParams As BreakParmType
    Private _factorsList() As FactorType

    ''' <summary>
    ''' Elements of this two-dimensional Object array are addressed as (row, column). It stays
    ''' Nothing until ReDim gives both bounds. After that, ReDim Preserve can change only the last
    ''' dimension, so the column count can grow while keeping data but the row count cannot.
    ''' </summary>
    Private _gridValues(,) As Object
    Private _rowCount As Integer
    Private _columnCount As Integer
    Private _iterationCount As Integer
    Private _meanDifference As Double, _standardDeviation As Double


    Private _dataSetName As String
    Private _minimumSample As Integer, _maximumSample As Integer


    Private _reportTitle As String
    Private _meanFormat As String
    Private _notesText As String, _stdDevFormat As String
    Private _footerText As String
    Private _nFormat As String
    Private _maxFormat As String
    Private _propsFormat As String, _formatResult As String, _summaryText As String, _descriptionText As String
    Private _percentFormat As String, _warningText As String, _captionText As String, _suffixText As String
    Private _prefixText As String


    Private _panelForm As PanelFrm

    Private _pageIndices() As Integer
    Private _subjects() As GSSubjectType, _groupSequential As GroupSequentialType
    Private _meanSettings As GSMeanType, _secondaryFactors() As FactorType

    Private _colorName As String, _fontName As String
    Private _report As HeType, _confidenceLevel As Double

    Private _decimalPlaces As Integer, _boxPlotStructure As BoxPlotInStructure
    ''' <summary>
    ''' An enum field starts at the underlying value 0. That is the member defined as 0 if one
    ''' exists, and otherwise a bare 0 that matches no member.
    ''' </summary>
    Private _inputType As Enums._InputType, _widthValue As Integer, _heightValue As Integer, _referenceGroup As Integer
    Private _currentStage As Integer, _marginTop As Integer, _groupCount As Integer

    Private _finalStage As Integer, _axisScale As Double
    Private _tickCount As Integer
    Private _valueSpec As Reporting.Values.ValueType
    Private _factorVarNo As Integer


    Private _styleName As String


    Private _looks() As LookType, _tertiaryFactors() As FactorType
    Private _exportFormat As String, _sheetName As String, _seriesName As String
    Private _pointSize As Integer, _missingValue As Double
    Private _gridStep As Integer, _colorIndex As Integer, _sortOrder As Integer, _simulationCount As Integer, _columnSpacing As Integer
    Private _panelObjects() As PanelObjType
    Private _outputRow() As Object
    Private _dataCount As Integer, _variableName As String, _groupName As String, _pValue As Double
    Private _seedValue As Integer, _startIndex As Integer

    Private _endIndex As Integer, _plotNames() As String
    Private _rulers() As RulerType
    Private _sectionIndex As Integer

    Private _sectionLists() As SectionListType
    Private _offsetX As Integer, _offsetY As Integer, _anchorX As Integer, _anchorY As Integer, _segmentCount As Integer, _stepCount As Integer
    Private _lineCount As Integer, _pageCount As Integer, _classCount As Integer, _binCount As Integer, _maxLength As Integer, _minLength As Integer


    Private _historyCount As Integer, _levelCount As Integer, _cellCount As Integer, _tierCount As Integer
    ''' <summary>
    ''' These option fields are Integer rather than Boolean. They start at 0 and can hold values
    ''' other than 0 and 1. CBool turns any nonzero value, such as 2, into True.
    ''' </summary>
    Private _repeatCount As Integer, _includeDetails As Integer, _includeStageNotes As Integer, _includeWarnings As Integer, _simulationFlag As Integer
    Private _includeSummary As Integer, _includeTrends As Integer, _includeForest As Integer
    Private _includeSurvival As Integer, _includeBoxPlots As Integer, _includeRiskTable As Integer
    Private _workerCount As Integer, _showTitlePage As Integer, _showDemographics As Integer
    Private _showBaseline As Integer, _showEndpoint As Integer, _showSafety As Integer
    Private _showAppendix As Integer, _showCoverLetter As Integer, _showInterimPlots As Integer
    Private _showInterimTables As Integer, _showInterimNotes As Integer
    Private _showInterimFigures As Integer, _showInterimListings As Integer, _showInterimRisk As Integer
    Private _dashLength As Integer, _showInterimTrends As Integer, _showInterimEvents As Integer
    Private _showInterimCharts As Integer, _showInterimSummary As Integer
    Private _scatterPlots() As ScatterPlotType

    Private _xLabelText As String, _yLabelText As String
    Private _defaultObject As Object, _thresholdValue As Double
    Private _majorVersion As Integer, _minorVersion As Integer

    ''' <summary>
    ''' Object fields start as Nothing. Storing a Double or Integer in one boxes the value, and
    ''' reading it back as its own type under Option Strict needs an explicit conversion such as
    ''' CDbl.
    ''' </summary>
    Private _cachedResultOne As Object, _cachedResultTwo As Object, _cachedResultThree As Object, _cachedResultFour As Object, _cachedResultFive As Object, _cachedResultSix As Object, _cachedResultSeven As Object, _cachedResultEight As Object, _cachedResultNine As Object
    Private _rowOffset As Integer, _primaryValue As Reporting.Values.ValueType, _secondaryValue As Reporting.Values.ValueType
    Private _blockIndex As Integer, _tertiaryValue As Reporting.Values.ValueType, _quaternaryValue As Reporting.Values.ValueType
    Private _groupIndex As Integer, _variableLabelIndex As Integer

    Private _pendingItemOne As Object, _pendingItemTwo As Object
    Private _pendingItemThree As Object, _pendingItemFour As Object, _pendingItemFive As Object, _pendingItemSix As Object, _pendingItemSeven As Object, _pendingItemEight As Object, _pendingItemNine As Object, _pendingItemTen As Object

    Private _displayTitle As String, _axisTitle As String, _subtitleText As String, _legendTitle As String
    Private _overlayObjectOne As Object, _overlayObjectTwo As Object, _overlayObjectThree As Object, _overlayObjectFour As Object, _overlayObjectFive As Object, _overlayObjectSix As Object
    Private _sampleIndex As Integer, _binWidth As Integer, _binHeight As Integer, _rowStride As Integer, _columnStride As Integer, _leftPadding As Integer, _rightPadding As Integer, _topPadding As Integer, _bottomPadding As Integer, _frameWidth As Integer, _frameHeight As Integer, _frameDepth As Integer

    Private _frameIndex As Integer
    ''' <summary>
    ''' Several names here differ only by a trailing s. _upperLimit and _lowerLimit are single
    ''' Doubles, while _upperLimits() and _lowerLimits() are arrays that stay Nothing until created.
    ''' </summary>
    Private _categoryNames() As String, _valueNames() As String, _upperLimit As Double, _lowerLimits() As Double, _lowerLimit As Double, _upperLimits() As Double, _columnNames() As String, _rowNames() As String
    Private _cachedResultTen As Object, _resultCount As Integer

    Private _line1bValue As String
    Private _allFactors() As FactorType


    ''' <summary>
    ''' The seed is held as a Double and starts at 0.0. Passing it to an API that takes an Integer
    ''' seed needs a narrowing conversion, which overflows for values outside the Integer range.
    ''' </summary>
    Private _randomSeed As Double

    ''' <summary>
    ''' A Boolean field starts as False, so this flag reads False until code assigns it.
    ''' </summary>
    Private _seedWasGenerated As Boolean

#End Region

End Class
End Namespace
