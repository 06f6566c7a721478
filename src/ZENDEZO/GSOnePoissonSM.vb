' Holds the private state of a class that cannot be inherited from, as a long run of Dim fields
' with no initializers. Each field starts at its type's default value: zero for Integer and
' Double, Nothing for String, Object and every array, and False for the one Boolean. Option Strict
' Off lets these fields take implicit narrowing conversions, such as a Double assigned to an
' Integer, and lets members be called on the Object-typed fields through late binding, so such
' calls are checked only at run time.
Option Strict Off
Option Explicit On

Namespace ZENDEZO
    Partial Public NotInheritable Class GSOnePoissonSM
        ''' <summary>
        ''' Dim at class level makes this and every field below Private to the class, whatever its
        ''' name suggests.
        ''' </summary>
        Dim _cumulativeValue As Double
        Dim _titleText As String
        Dim _xAxisLabel As String
        Dim _powerValue As Double
        Dim _outputFileName As String
        ''' <summary>
        ''' Declared without bounds, this array is Nothing until it is sized with ReDim or assigned,
        ''' so reading an element or its Length before that throws NullReferenceException. The same
        ''' holds for every other array field here.
        ''' </summary>
        Dim _timeFractions() As Double
        Dim _boundaryValues() As Double
        Dim _analysisCount As Integer
        Dim _exposureTime As Double
        ''' <summary>
        ''' BoundaryFlags is an Integer array, so its elements are zero once it is sized with ReDim
        ''' and before they are assigned.
        ''' </summary>
        Dim BoundaryFlags() As Integer
        Dim _expectedCounts() As Double
        Dim _rateEstimates() As Double
        Dim _lowerBounds() As Double
        Dim _upperBounds() As Double
        Dim _exportMode As Integer
        Dim _breakParams As Reporting.Reporting2.BreakParmType
        Dim _designFactors() As Reporting.Factors.FactorType
        ''' <summary>
        ''' Two-dimensional Object array, so each cell can hold a value of any type. Under Option
        ''' Strict Off, members used on a cell are bound at run time.
        ''' </summary>
        Dim _resultGrid(,) As Object
        Dim _rowCount As Integer
        Dim _columnCount As Integer
        Dim _selectedRow As Integer
        Dim _secondBreakParameter As Reporting.Reporting2.BreakParmType
        Dim _secondDesignFactors() As Reporting.Factors.FactorType
        ''' <summary>
        ''' Has the same shape and element type as _resultGrid, but it is a separate array and stays
        ''' Nothing on its own until it is sized.
        ''' </summary>
        Dim _secondResultGrid(,) As Object
        Dim _dayCount As Integer
        Dim _patientCount As Integer
        Dim _eventCount As Integer
        Dim _lowerLimit As Double
        Dim _upperLimit As Double
        Dim _stageLabel As String
        Dim _maxIterations As Integer
        Dim _minIterations As Integer
        Dim _dataFilePath As String
        Dim _numberFormat As String
        Dim _languageCode As String
        Dim _fontName As String
        Dim _colorScheme As String
        Dim _n1Text As String
        Dim _deltaFormat As String
        Dim _propsActText As String
        Dim _powerFormat As String
        Dim _errorMessage As String
        Dim _warningMessage As String
        Dim _percentFormat As String
        Dim _userName As String
        Dim _studyTitle As String
        Dim _sponsorName As String
        Dim _investigatorName As String
        Dim _groupCount As Integer
        ''' <summary>
        ''' ValueType here is the type declared in Reporting.Values, not System.ValueType.
        ''' </summary>
        Dim _parameterValue As Reporting.Values.ValueType
        Dim _tableRowCount As Integer
        Dim _factorList() As Reporting.Factors.FactorType
        Dim _panelForm As PanelFrm
        Dim _groupSizes() As Integer
        Dim _subjects() As Reporting.GroupSequentialPlotSetup.GSSubjectType
        Dim _groupSequential As Reporting.GroupSequentialPlotSetup.GroupSequentialType
        Dim _meanType As Reporting.GroupSequentialModule.GSMeanType
        Dim _covariateFactors() As Reporting.Factors.FactorType
        Dim _pathPrefix As String
        Dim _outputFolder As String
        Dim _heReport As Reporting.Reporting2.HeType
        Dim _meanEffect As Double
        Dim _precisionDigits As Integer
        Dim _boxPlotInput As Reporting.LegendDrawing.BoxPlotInStructure
        Dim _inputKind As Enums._InputType
        Dim _sampleSize As Integer
        Dim _interimCount As Integer
        Dim _currentStage As Integer
        Dim _currentStage2 As Integer
        Dim _minEnrollment As Integer
        ''' <summary>
        ''' LookCount is an Integer and starts at 0 until it is assigned.
        ''' </summary>
        Dim LookCount As Integer
        Dim _columnIndex As Integer
        Dim _dispersionParameter As Double
        Dim _seedValue As Integer
        Dim _secondParameterValue As Reporting.Values.ValueType
        Dim _factorVarNo As Integer
        Dim _caption As String
        Dim _lookTypes() As Reporting.GroupSequentialModule.LookType
        Dim _interactionFactors() As Reporting.Factors.FactorType
        Dim _datasetName As String
        Dim _modelFormula As String
        Dim _resultLabel As String
        Dim _missingValue As Double
        Dim _replicationCount As Integer
        Dim _lagDays As Integer
        Dim _batchSize As Integer
        Dim _simulationCount As Integer
        Dim _pageHeight As Integer
        Dim _panelObjects() As Reporting.Reporting2.PanelObjType
        Dim _totalEvents As Integer
        Dim _siteCode As String
        Dim _reportTitle As String
        Dim _dropoutRate As Double
        Dim _imagePath As String
        Dim _templateName As String
        Dim _startYear As Integer
        Dim _endYear As Integer
        Dim _reportYear As Integer
        Dim _pageTitles() As String
        Dim _rulers() As Reporting.Reporting2.RulerType
        Dim _sectionIndex As Integer
        Dim _sectionLists() As Reporting.Reporting2.SectionListType
        Dim _rulerCount As Integer
        Dim _currentPage As Integer
        Dim _maxPages As Integer
        Dim _pageCount As Integer
        Dim _marginLeft As Integer
        Dim _marginRight As Integer
        Dim _marginTop As Integer
        Dim _marginBottom As Integer
        Dim _fontSize As Integer
        Dim _lineSpacing As Integer
        Dim _tickCount As Integer
        Dim _gridLines As Integer
        Dim _xAxisMin As Integer
        Dim _xAxisMax As Integer
        Dim _yAxisMin As Integer
        Dim _yAxisMax As Integer
        Dim _legendColumns As Integer
        Dim _markerSize As Integer
        Dim _showFirstBreakMarker As Integer
        Dim _showSecondBreakMarker As Integer
        Dim _simulationFlag As Integer
        Dim _showFourthMarker As Integer
        Dim _showFifthMarker As Integer
        Dim _showSixthMarker As Integer
        Dim _showSeventhMarker As Integer
        Dim _showEighthMarker As Integer
        Dim _showNinthMarker As Integer
        Dim _timePoints As Integer
        Dim _showTopGroupA As Integer
        Dim _showTopGroupB As Integer
        Dim _showTopGroupC As Integer
        Dim _showTopGroupD As Integer
        Dim _showTopGroupE As Integer
        Dim _showTopGroupF As Integer
        Dim _showTopGroupG As Integer
        Dim _showSectionGroupA As Integer
        Dim _showSectionGroupB As Integer
        Dim _showSectionGroupC As Integer
        Dim _showSectionGroupD As Integer
        Dim _showSectionGroupE As Integer
        Dim _showSectionGroupF As Integer
        Dim _thinningInterval As Integer
        Dim _showSectionGroupG As Integer
        Dim _showSectionGroupH As Integer
        Dim _showSectionGroupI As Integer
        Dim _showSectionGroupJ As Integer
        Dim _scatterPlots() As Reporting.LegendStructures.ScatterPlotType
        Dim _chartSubtitle As String
        Dim _chartTitle As String
        ''' <summary>
        ''' As an Object, this field starts as Nothing. Calling a member on it before assignment
        ''' fails at run time, not at compile time.
        ''' </summary>
        Dim _userData As Object
        Dim _baselineRate As Double
        Dim _weightIndex As Integer
        Dim _valueIndex As Integer
        Dim _cachedValue As Object
        Dim _tempValue As Object
        Dim _defaultValue As Object
        Dim _minValue As Object
        Dim _maxValue As Object
        Dim _nullValue As Object
        Dim _emptyValue As Object
        Dim _firstValue As Object
        Dim _lastValue As Object
        Dim _stageFactor As Integer
        Dim _minParameter As Reporting.Values.ValueType
        Dim _maxParameter As Reporting.Values.ValueType
        Dim _stepCount As Integer
        Dim _alphaParameter As Reporting.Values.ValueType
        Dim _betaParameter As Reporting.Values.ValueType
        Dim _eventOffset As Integer
        Dim _variableLabels As Integer
        ''' <summary>
        ''' These boxed fields start as Nothing. Under Option Strict Off, assigning one to a typed
        ''' variable converts it implicitly at run time, and that conversion throws
        ''' InvalidCastException if the stored value cannot be converted.
        ''' </summary>
        Dim _boxedOne As Object
        Dim _boxedTwo As Object
        Dim _boxedThree As Object
        Dim _extraValueOne As Object
        Dim _extraValueTwo As Object
        Dim _extraValueThree As Object
        Dim _extraValueFour As Object
        Dim _extraValueFive As Object
        Dim _extraValueSix As Object
        Dim _extraValueSeven As Object
        Dim _headerText As String
        Dim _footerLabel As String
        Dim _subtitleText As String
        Dim _axisTitle As String
        Dim _rowData As Object
        Dim _columnData As Object
        Dim _seriesData As Object
        Dim _pointData As Object
        Dim _groupData As Object
        Dim _labelData As Object
        ''' <summary>
        ''' Thirteen Integer index fields run from here to _thirteenthIndex, and each starts at 0.
        ''' </summary>
        Dim _firstIndex As Integer
        Dim _secondIndex As Integer
        Dim _thirdIndex As Integer
        Dim _fourthIndex As Integer
        Dim _fifthIndex As Integer
        Dim _sixthIndex As Integer
        Dim _seventhIndex As Integer
        Dim _eighthIndex As Integer
        Dim _ninthIndex As Integer
        Dim _tenthIndex As Integer
        Dim _eleventhIndex As Integer
        Dim _twelfthIndex As Integer
        Dim _thirteenthIndex As Integer
        Dim _seriesNames() As String
        Dim _groupNames() As String
        ''' <summary>
        ''' _scaleFactor is a single Double starting at 0, while _scaleValues is an array that
        ''' starts as Nothing. The same scalar-and-array pairing holds for _offsetValue and
        ''' _offsetValues.
        ''' </summary>
        Dim _scaleFactor As Double
        Dim _scaleValues() As Double
        Dim _offsetValue As Double
        Dim _offsetValues() As Double
        Dim _categoryNames() As String
        Dim _stratumNames() As String
        Dim _cachedResult As Object
        Dim _resultCode As Integer
        Dim _breakCaption As String
        Dim _randomFactors() As Reporting.Factors.FactorType
        ''' <summary>
        ''' _randomSeed is a Double, while _seedValue above is an Integer. Under Option Strict Off,
        ''' assigning one to the other converts implicitly, and a Double assigned to an Integer is
        ''' rounded.
        ''' </summary>
        Dim _randomSeed As Double
        ''' <summary>
        ''' Starts as False, the only Boolean field in the class.
        ''' </summary>
        Dim _seedWasGenerated As Boolean
    End Class
End Namespace
