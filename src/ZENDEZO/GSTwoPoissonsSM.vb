' Declares the private per-instance state of the sealed GSTwoPoissonsSM class: doubles, integers,
' strings, one- and two-dimensional arrays, and structures from the Reporting library, each
' starting at its Visual Basic default (0, False or Nothing) until assigned.
Namespace ZENDEZO
Partial Public NotInheritable Class GSTwoPoissonsSM
    'User Instance Variables.
    Private _currentValue As Double
    ''' <summary>
    ''' Distinct from the ReportTitle field further down. The underscore makes it a separate
    ''' identifier, even though Visual Basic ignores case, so writing one never updates the other.
    ''' </summary>
    Private _reportTitle As String
    Private _subtitleText As String
    Private _power As Double
    Private _unitsLabel As String
    ''' <summary>
    ''' This array is declared without bounds, so it is Nothing until assigned or ReDim'd. Reading
    ''' an element or its Length before then throws NullReferenceException.
    ''' </summary>
    Private _timePoints() As Double
    Private _boundaryValues() As Double
    Private _numberOfLooks As Integer
    Private _rateRatio As Double
    ''' <summary>
    ''' An integer array with no bounds, so it stays Nothing until created, like the other array
    ''' fields here.
    ''' </summary>
    Private StageBoundaries() As Integer
    Private _upperBounds() As Double
    Private _lowerBounds() As Double
    Private _spendingValues() As Double
    Private _futilityBounds() As Double
    Private StageMode As Integer
    Private _breakParms As Reporting.Reporting2.BreakParmType
    Private _factorList() As Reporting.Factors.FactorType
    ''' <summary>
    ''' A two-dimensional Object array indexed as (row, column). GetUpperBound(0) and
    ''' GetUpperBound(1) give the last row and column index. For example, a grid made with New
    ''' Object(2, 3) {} has 3 rows and 4 columns.
    ''' </summary>
    Private _resultGrid As Object(,)
    Private _rowCount As Integer
    Private _columnCount As Integer
    Private _selectedIndex As Integer
    Private _alternativeBreakParameters As Reporting.Reporting2.BreakParmType
    Private _covariateFactors As Reporting.Factors.FactorType()
    ''' <summary>
    ''' A separate reference from _resultGrid. Changes to one grid reach the other only if the same
    ''' array instance is assigned to both.
    ''' </summary>
    Private _displayGrid As Object(,)
    Private _countOne As Integer
    Private _countTwo As Integer
    Private _totalCount As Integer
    Private _exposureOne As Double
    Private _exposureTwo As Double
    ''' <summary>
    ''' Holds a value independent of _reportTitle. Code that reads one field while another routine
    ''' writes the other will see different titles.
    ''' </summary>
    Private ReportTitle As String
    Private _iterationCount As Integer
    Private _precisionDigits As Integer
    Private _headerText As String
    Private DiffFormat As String
    Private _noteText As String
    Private _caption As String
    Private _xAxisLabel As String
    Private _nFormat As String
    Private ValueFormat As String
    Private RatioFormat As String
    Private PowerFormat As String
    Private _commentText As String
    Private _versionText As String
    Private PercentFormat As String
    Private _fileNameText As String
    Private _sheetName As String
    Private _tableName As String
    Private _columnName As String
    Private _statusCode As Integer
    Private _defaultValue As Reporting.Values.ValueType
    Private _decimalPlaces As Integer
    Private _groupFactors As Reporting.Factors.FactorType()
    Private _panelForm As PanelFrm
    Private _stageIndices As Integer()
    ''' <summary>
    ''' An array of GSSubjectType. It stays Nothing until assigned, so loops over it need a Nothing
    ''' check or an assignment first.
    ''' </summary>
    Private Subjects As Reporting.GroupSequentialPlotSetup.GSSubjectType()
    Private GroupSequential As Reporting.GroupSequentialPlotSetup.GroupSequentialType
    Private _meanType As Reporting.GroupSequentialModule.GSMeanType
    Private _outcomeFactors As Reporting.Factors.FactorType()
    Private _inputLabel As String
    Private _outputLabel As String
    Private _output As Reporting.Reporting2.HeType
    Private _thresholdValue As Double
    Private _selectedModelIndex As Integer
    Private _boxPlotLayout As Reporting.LegendDrawing.BoxPlotInStructure
    Private _inputType As Enums._InputType
    Private _sectionCount As Integer
    Private _rowIndex As Integer
    Private _interimStage As Integer
    Private _currentStage As Integer
    Private _tickCount As Integer
    Private _lookCount As Integer
    Private _appliedStage As Integer
    Private _marginValue As Double
    Private _fontSize As Integer
    Private _minimumValue As Reporting.Values.ValueType
    Private _factorVarNo As Integer
    Private _labelFormat As String
    Private _looks() As Reporting.GroupSequentialModule.LookType
    Private _interactionFactors() As Reporting.Factors.FactorType
    Private _rulerText As String
    Private _sectionText As String
    Private _formulaText As String
    Private _priorityLevel As Integer
    ''' <summary>
    ''' Starts at 0.0 for every new instance until something assigns it.
    ''' </summary>
    Private MissingMarker As Double
    Private _retryCount As Integer
    Private _maxIterations As Integer
    Private _stepCount As Integer
    Private _simulationCount As Integer
    Private _endIndex As Integer
    Private PanelObjects As Reporting.Reporting2.PanelObjType()
    ''' <summary>
    ''' A one-dimensional Object array, unlike the (row, column) grids above, so it is indexed by a
    ''' single position.
    ''' </summary>
    Private _row As Object()
    Private _lookIndex As Integer
    Private _reportFilePath As String
    Private _dataFilePath As String
    Private _scaleFactor As Double
    Private _groupOneLabel As String
    Private _groupTwoLabel As String
    Private _maxSequenceLength As Integer
    Private _minSampleSize As Integer
    Private _digitsAfterDecimal As Integer
    Private _sectionNames As String()
    Private _rulerScales As Reporting.Reporting2.RulerType()
    Private _sectionIndex As Integer
    Private _sectionLists As Reporting.Reporting2.SectionListType()
    Private _sectionIndex2 As Integer
    Private _lookCount2 As Integer
    Private _remainingLooks As Integer
    Private _boundaryIterations As Integer
    Private _alphaSpendingSteps As Integer
    Private _futilityStep As Integer
    Private _maxLookIndex As Integer
    Private _lastLookIndex As Integer
    Private _scatterPointCount As Integer
    Private _bootstrapCount As Integer
    Private _seedValue As Integer
    Private _pairCount As Integer
    Private _caseCount As Integer
    Private _controlCount As Integer
    Private _treatmentCount As Integer
    Private _interimCount As Integer
    Private _finalCount As Integer
    Private _dropoutCount As Integer
    Private _showIntro As Integer
    Private _showSummary As Integer
    Private _simulationFlag As Integer
    Private _showTable As Integer
    Private _showChart As Integer
    Private _showNotes As Integer
    Private _showLegend As Integer
    Private _showTotals As Integer
    Private _showFooter As Integer
    Private _visitCount As Integer
    Private _topIntro As Integer
    Private _topDetail As Integer
    Private _topTable As Integer
    Private _topChart As Integer
    Private _topNotes As Integer
    Private _topLegend As Integer
    Private _topTotals As Integer
    Private _bodyIntro As Integer
    Private _bodyDetail As Integer
    Private _bodyTable As Integer
    Private _bodyChart As Integer
    Private _bodyNotes As Integer
    Private _bodyLegend As Integer
    Private _waveCount As Integer
    Private _bodyTotals As Integer
    Private _bodyFooter As Integer
    Private _bodyExtra As Integer
    Private _bodyAppendix As Integer
    Private _scatterPlots As Reporting.LegendStructures.ScatterPlotType()
    Private _scatterTitle As String
    Private _scatterNote As String
    Private _cachedObject As Object
    Private _referenceValue As Double
    Private _hiddenCount As Integer
    Private _selectionCount As Integer
    ''' <summary>
    ''' Object fields accept any value. A value type stored here is boxed as a copy, so later
    ''' changes to the original variable do not show through, and reading it back needs a conversion
    ''' to its real type.
    ''' </summary>
    Private _tagObjectOne As Object
    Private _tagObjectTwo As Object
    Private _tagObjectThree As Object
    Private _tagObjectFour As Object
    Private _tagObjectFive As Object
    Private _tagObjectSix As Object
    Private _tagObjectSeven As Object
    Private _tagObjectEight As Object
    Private _tagObjectNine As Object
    Private _displayIndex As Integer
    Private _lowerValue As Reporting.Values.ValueType
    Private _upperValue As Reporting.Values.ValueType
    Private _orderIndex As Integer
    Private _targetValue As Reporting.Values.ValueType
    Private _startValue As Reporting.Values.ValueType
    Private _stopIndex As Integer
    Private VariableLabels As Integer
    ''' <summary>
    ''' Another run of untyped Object fields. Each starts as Nothing, so any member access before
    ''' assignment throws NullReferenceException.
    ''' </summary>
    Private _cacheOne As Object
    Private _cacheTwo As Object
    Private _cacheThree As Object
    Private _cacheFour As Object
    Private _cacheFive As Object
    Private _cacheSix As Object
    Private _cacheSeven As Object
    Private _cacheEight As Object
    Private _cacheNine As Object
    Private _cacheTen As Object
    Private _fontName As String
    Private _colorName As String
    Private _formatName As String
    Private _styleName As String
    Private _extraObjectOne As Object
    Private _extraObjectTwo As Object
    Private _extraObjectThree As Object
    Private _extraObjectFour As Object
    Private _extraObjectFive As Object
    Private _extraObjectSix As Object
    Private _widthValue As Integer
    Private _heightValue As Integer
    Private _leftOffset As Integer
    Private _topOffset As Integer
    Private _rightOffset As Integer
    Private _bottomOffset As Integer
    Private _xCoordinate As Integer
    Private _yCoordinate As Integer
    Private _zOrder As Integer
    Private _tabIndex As Integer
    Private _indentLevel As Integer
    Private _spacingValue As Integer
    Private _paddingValue As Integer
    Private _headerNames As String()
    Private _footerNames As String()
    ''' <summary>
    ''' A scalar kept apart from the _meanValues array on the next line. Assigning one does not fill
    ''' or resize the other.
    ''' </summary>
    Private _meanEstimate As Double
    Private _meanValues As Double()
    Private _standardDeviation As Double
    Private _standardDeviations As Double()
    Private _groupCaptions As String()
    Private _groupNames As String()
    Private _cachedResult As Object
    Private _resultIndex As Integer
    Private _footerText As String
    Private _resultFactors() As Reporting.Factors.FactorType
    Private _resultValue As Double
    ''' <summary>
    ''' False for each new instance until set, so a fresh object always reports it as unset.
    ''' </summary>
    Private _isCalculated As Boolean
End Class
End Namespace
