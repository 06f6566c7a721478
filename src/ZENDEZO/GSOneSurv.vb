' Declares the private state of one part of a partial, non-inheritable class. The fields are
' scalars for statistical levels, counts, layout sizes and text, plus arrays of Doubles, Integers
' and report records, and untyped Object slots. Because the class is partial, every Private field
' here is visible to each other part of the same class. Because it is NotInheritable, no derived
' type can reach or extend them. No member in this part assigns any field, so every value starts
' at its type's default, and the order in which they are filled is set by code elsewhere in the
' class.
Namespace ZENDEZO
Partial Public NotInheritable Class GSOneSurv

#Region " Class Data " 
    ''' <summary>
    ''' None of these fields has an initializer. Until assigned, each Integer and Double is 0, each
    ''' Boolean is False, and each String, Object and array field is Nothing. An array left as
    ''' Nothing is not an empty array: UBound or Length on it throws, so readers need a Nothing
    ''' check before sizing a loop.
    ''' </summary>
    Private _iterationStep As Integer
    ''' <summary>
    ''' _alphaLevel, _betaLevel and the later Alpha and Power fields are distinct storage. Writing
    ''' one leaves the others unchanged, so code that fills one and reads another sees 0 unless that
    ''' one was also assigned.
    ''' </summary>
    Private _alphaLevel As Double
    Private _betaLevel As Double
    ''' <summary>
    ''' CurrentValue starts at 0.0, and Double arithmetic does not throw on a zero divisor. For
    ''' example, 1.0 / CurrentValue gives positive Infinity and 0.0 / CurrentValue gives NaN, and
    ''' NaN then compares unequal to every value, itself included.
    ''' </summary>
    Private CurrentValue As Double
    Private _titleText As String
    Private _subtitleText As String
    Private _effectSize As Double
    Private _outcomeLabel As String
    ''' <summary>
    ''' Declared without bounds, so this array is Nothing until ReDim or an assignment gives it a
    ''' size.
    ''' </summary>
    Private _informationFractions() As Double
    ''' <summary>
    ''' Each of these Double arrays is sized on its own. Nothing here keeps _boundaryValues,
    ''' _zBoundaries, _pValueBoundaries, _spendingValues and _cumulativeBoundaries at the same
    ''' length, so an index valid for one carries no guarantee for another.
    ''' </summary>
    Private _boundaryValues() As Double
    Private _decimalPlaces As Integer
    Private _hazardRatio As Double
    ''' <summary>
    ''' Once ReDim sizes this Integer array, each element is 0. ReDim without Preserve also resets
    ''' existing elements to 0, while ReDim Preserve keeps them but may change only the last
    ''' dimension.
    ''' </summary>
    Private StageMap() As Integer
    Private _zBoundaries() As Double
    Private _pValueBoundaries() As Double
    Private _spendingValues() As Double
    Private _cumulativeBoundaries() As Double
    ''' <summary>
    ''' HideDetails is an Integer like the option fields further down. When converted with CBool,
    ''' any nonzero value such as 2 or -1 becomes True, and only 0 becomes False.
    ''' </summary>
    Private HideDetails As Integer
    Private BreakParams As Reporting.Reporting2.BreakParmType
    Private _factorItems() As Reporting.Factors.FactorType
    ''' <summary>
    ''' Two-dimensional array. A bound must be asked for one dimension at a time, for example
    ''' UBound(_dataGrid, 1) and UBound(_dataGrid, 2). The shown code ties neither dimension to
    ''' _rowCount or _columnCount.
    ''' </summary>
    Private _dataGrid(,) As Object
    ''' <summary>
    ''' With VB's / operator two Integers give a Double, so _rowCount / _columnCount while both are
    ''' 0 yields NaN. The \ integer-division operator throws DivideByZeroException in the same case.
    ''' </summary>
    Private _rowCount As Integer
    Private _columnCount As Integer
    Private _pageIndex As Integer
    ''' <summary>
    ''' This second break-parameter record and the factor array after it are separate from
    ''' BreakParams and _factorItems. The shown code copies neither set into the other, so the two
    ''' sets start out independent.
    ''' </summary>
    Private _secondBreakParameter As Reporting.Reporting2.BreakParmType
    Private _secondFactorItems() As Reporting.Factors.FactorType
    ''' <summary>
    ''' Separate storage from _dataGrid. Filling one grid leaves the other at Nothing.
    ''' </summary>
    Private _secondDataGrid(,) As Object
    ''' <summary>
    ''' _patientsEnrolled and _patientsCompleted are separate counters. Nothing here keeps the
    ''' completed count at or below the enrolled count.
    ''' </summary>
    Private _patientsEnrolled As Integer
    Private _patientsCompleted As Integer
    Private _eventLevel As Integer
    Private _meanDifference As Double
    Private _varianceEstimate As Double
    Private _surveyName As String
    Private _startYear As Integer
    Private _endYear As Integer
    Private _sponsorName As String
    ''' <summary>
    ''' The format-string fields start as Nothing. Double.ToString treats a Nothing format as the
    ''' general format, so 0.12345 prints as 0.12345 rather than rounded to a fixed number of
    ''' places.
    ''' </summary>
    Private Sig1Format As String
    Private _investigatorName As String
    Private Sig2KFormat As String
    Private _reportFileName As String
    Private N1Format As String
    Private MaxValFormat As String
    Private PropsActFormat As String
    Private _axisXLabel As String
    Private StatFormat As String
    Private _legendText As String
    Private _unitText As String
    Private _percentFormat As String
    Private _conclusionText As String
    Private _digitPrecision As Integer
    Private _valueDescriptor As Reporting.Values.ValueType
    Private _lowerBounds() As Double
    Private _upperBounds() As Double
    Private _headerText As String
    Private _footerText As String
    Private _watermarkText As String
    ''' <summary>
    ''' _panelForm holds a PanelFrm reference and is Nothing until assigned. Calling a member
    ''' through it before then raises NullReferenceException.
    ''' </summary>
    Private _panelForm As PanelFrm
    Private _subjectIndexes() As Integer
    Private _subjects() As Reporting.GroupSequentialPlotSetup.GSSubjectType
    Private GroupSeqParams As Reporting.GroupSequentialPlotSetup.GroupSequentialType
    Private _meanResults As Reporting.GroupSequentialModule.GSMeanType
    Private _stratumFactors() As Reporting.Factors.FactorType
    Private _reportTitle As String
    Private _reportSubtitle As String
    Private Output As Reporting.Reporting2.HeType
    Private _hazardValue As Double
    Private _iterationCount As Integer
    Private _boxPlotStructure As Reporting.LegendDrawing.BoxPlotInStructure
    ''' <summary>
    ''' An Enum field starts at the member whose underlying value is 0, or at a bare 0 if the enum
    ''' names no such member.
    ''' </summary>
    Private _inputType As Enums._InputType
    Private _maxIterations As Integer
    Private _minIterations As Integer
    ''' <summary>
    ''' FirstIndex, StageIndex and LastIndex all start at 0, which is also the lower bound of every
    ''' VB array. Before assignment they already address the first element of any sized array, so
    ''' they cannot be told apart from a deliberate choice of index 0.
    ''' </summary>
    Private FirstIndex As Integer
    Private StageIndex As Integer
    Private _followUpMonths As Integer
    Private LastIndex As Integer
    Private _currentStages As Integer
    Private _recruitmentRate As Double
    Private _stageCount As Integer
    Private _valueLimit As Reporting.Values.ValueType
    Private _factorVarNo As Integer
    Private _cohortName As String
    Private _lowerLimit As Double
    Private _upperLimit As Double
    ''' <summary>
    ''' Looks, _subjects and _subjectIndexes are separate arrays. An index taken from
    ''' _subjectIndexes carries no guarantee of lying within UBound(_subjects).
    ''' </summary>
    Private Looks() As Reporting.GroupSequentialModule.LookType
    Private _factorMatrix() As Reporting.Factors.FactorType
    Private _xmlPath As String
    Private _csvPath As String
    Private _logPath As String
    Private _errorCount As Integer
    Private _warningCount As Integer
    Private _missingValue As Double
    Private _sectionCount As Integer
    Private _rowHeight As Integer
    Private _columnWidth As Integer
    Private _simulationCount As Integer
    Private _marginLeft As Integer
    Private _marginRight As Integer
    Private _marginTop As Integer
    Private PanelObjects() As Reporting.Reporting2.PanelObjType
    Private _exportFormat As Integer
    Private _precision As Double
    Private Alpha As Double
    Private _fontName As String
    Private _colorName As String
    Private Power As Double
    Private _maxValue As Double
    Private _outputPath As String
    Private _backupPath As String
    Private _yearCount As Integer
    Private _monthCount As Integer
    Private _dayCount As Integer
    Private SectionTitles() As String
    Private _rulers() As Reporting.Reporting2.RulerType
    Private SectionIndex As Integer
    Private Sections() As Reporting.Reporting2.SectionListType
    Private _printCopies As Integer
    Private _zoomPercent As Integer
    Private _gridSpacing As Integer
    Private _lineWeight As Integer
    Private _pageOrientation As Integer
    Private _dpiResolution As Integer
    Private _bandCount As Integer
    Private _tickCount As Integer
    Private _labelDecimals As Integer
    Private _fontSize As Integer
    Private _fontStyle As Integer
    Private _borderWidth As Integer
    Private _paddingSize As Integer
    Private _shadowOffset As Integer
    Private _legendColumns As Integer
    Private _legendRows As Integer
    Private _seriesCount As Integer
    ''' <summary>
    ''' Declared as Integer, not Boolean, so each of these options can hold any Integer value. Each
    ''' starts at 0 until assigned.
    ''' </summary>
    Private IncludeSummary As Integer
    Private IncludeStageSummary As Integer
    Private IncludeProfile As Integer
    Private SimulationFlag As Integer
    Private IncludeBoundary As Integer
    Private IncludeFutility As Integer
    Private IncludeSpending As Integer
    Private IncludeRatio As Integer
    Private IncludeSummaryB As Integer
    Private IncludeCurve As Integer
    Private _colorIndex As Integer
    ''' <summary>
    ''' The ShowPartOne and ShowPartTwo fields share name parts with the Include fields above, but
    ''' each is separate storage. Setting IncludeSummary does not change ShowPartOneSummary or
    ''' ShowPartTwoSummary.
    ''' </summary>
    Private ShowPartOneSummary As Integer
    Private ShowPartOneDetail As Integer
    Private ShowPartOneProfile As Integer
    Private ShowPartOneFutility As Integer
    Private ShowPartOneSpending As Integer
    Private ShowPartOneRatio As Integer
    Private ShowPartOneCurve As Integer
    Private ShowPartTwoSummary As Integer
    Private ShowPartTwoDetail As Integer
    Private ShowPartTwoProfile As Integer
    Private ShowPartTwoTrend As Integer
    Private ShowPartTwoBoundary As Integer
    Private ShowPartTwoFutility As Integer
    Private _noteIndex As Integer
    Private ShowPartTwoSpending As Integer
    Private ShowPartTwoRatio As Integer
    Private ShowPartTwoSummaryB As Integer
    Private ShowPartTwoCurve As Integer
    ''' <summary>
    ''' _scatterX, _scatterY and _scatterCount are independent of each other. No code here ties the
    ''' count to either array's length, and a count of 0 leaves both arrays Nothing rather than
    ''' empty.
    ''' </summary>
    Private _scatterPlots() As Reporting.LegendStructures.ScatterPlotType
    Private _scatterX() As Double
    Private _scatterY() As Double
    Private _scatterCount As Integer
    Private _scatterValue As Reporting.Values.ValueType
    Private DesignCode As Integer
    Private BoundaryText As String
    Private _scatterRatio As Double
    Private _scatterNote As String
    Private _scatterTitle As String
    Private _scatterData As Object
    Private _scatterWeight As Double
    Private _scatterLimit As Integer
    Private _scatterOffset As Integer
    ''' <summary>
    ''' Typed as Object, so whatever is stored here is checked only at run time, when it is cast to
    ''' a concrete type. Each one starts as Nothing.
    ''' </summary>
    Private _pendingObjectA As Object
    Private _pendingObjectB As Object
    Private _pendingObjectC As Object
    Private _pendingObjectD As Object
    Private _pendingObjectE As Object
    Private _pendingObjectF As Object
    Private _pendingObjectG As Object
    Private _pendingObjectH As Object
    Private _pendingObjectI As Object
    Private _pendingCount As Integer
    Private _leftValueType As Reporting.Values.ValueType
    Private _rightValueType As Reporting.Values.ValueType
    Private _pendingIndex As Integer
    Private _defaultValueType As Reporting.Values.ValueType
    Private _currentValueType As Reporting.Values.ValueType
    Private _pendingLength As Integer
    Private _variableLabels As Integer
    ''' <summary>
    ''' Like the pending slots, these cached Object fields accept any value. A later DirectCast to
    ''' the wrong type throws InvalidCastException, while TryCast returns Nothing instead.
    ''' </summary>
    Private _cachedObjectA As Object
    Private _cachedObjectB As Object
    Private _cachedObjectC As Object
    Private _cachedObjectD As Object
    Private _cachedObjectE As Object
    Private _cachedObjectF As Object
    Private _cachedObjectG As Object
    Private _cachedObjectH As Object
    Private _cachedObjectI As Object
    Private _cachedObjectJ As Object
    Private _noteTextOne As String
    Private _noteTextTwo As String
    Private _noteTextThree As String
    Private _noteTextFour As String
    Private _noteTextFive As String
    Private _noteTextSix As String
    Private _cachedObjectK As Object
    Private _cachedObjectL As Object
    Private _cachedObjectM As Object
    Private _cachedObjectN As Object
    Private _cachedObjectO As Object
    Private _cachedObjectP As Object
    ''' <summary>
    ''' These counters are 32-bit Integers. VB checks integer overflow by default, so adding 1 to
    ''' 2,147,483,647 throws OverflowException instead of wrapping to a negative number.
    ''' </summary>
    Private _countOne As Integer
    Private _countTwo As Integer
    Private _countThree As Integer
    Private _countFour As Integer
    Private _countFive As Integer
    Private _countSix As Integer
    Private _countSeven As Integer
    Private _countEight As Integer
    Private _countNine As Integer
    Private _countTen As Integer
    Private _countEleven As Integer
    Private _countTwelve As Integer
    Private _countThirteen As Integer
    Private _labelArrayOne() As String
    Private _labelArrayTwo() As String
    Private _doubleValueOne As Double
    Private _valueArrayOne() As Double
    Private _doubleValueTwo As Double
    Private _valueArrayTwo() As Double
    Private _nameArrayOne() As String
    Private _nameArrayTwo() As String
    Private _objectOne As Object
    Private _objectTwo As Object
    Private _objectThree As Object
    Private _stepIndex As Integer
    Private _stepLabel As String
    Private _factorArrayOne() As Reporting.Factors.FactorType
    Private _factorArrayTwo() As Reporting.Factors.FactorType
    Private _factorArrayThree() As Reporting.Factors.FactorType
    Private TitlePrefix As String
    Private TitleSuffix As String
    ''' <summary>
    ''' An unassigned _randomSeed is 0.0, so its value alone cannot show whether a seed was ever
    ''' set. _seedWasGenerated is the separate field that can record this.
    ''' </summary>
    Private _randomSeed As Double
    ''' <summary>
    ''' Starts as False until something assigns it.
    ''' </summary>
    Private _seedWasGenerated As Boolean

#End Region

End Class
End Namespace
