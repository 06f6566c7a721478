' Declares the private fields of a sealed, Friend-scoped partial class in the Reporting namespace.
' These fields hold the class's state between calls. Because the class is Partial, every
' declaration of it in the assembly reads and writes the same fields. No field has an initializer,
' so each keeps its type's default until code assigns it: zero for Integer and Double fields, and
' Nothing for String and array fields.
Namespace Reporting
Partial Friend NotInheritable Class CoxReportWriter
	''' <summary>
	''' Double fields such as this one start at 0.0, and Double division by zero does not throw, so
	''' dividing by one of them before it is set gives Infinity or NaN instead of an exception.
	''' </summary>
	Private _alpha As Double
	Private _beta As Double
	Private _power As Double
	''' <summary>
	''' Integer fields start at 0, so a counter or index that is read before it is assigned refers
	''' to the first element rather than failing.
	''' </summary>
	Private _iterations As Integer
	Private _sampleCount As Integer
	Private _parameters As CoxModels.AnalysisData
	Private _headerRowIndex As Integer
	Private _columnCount As Integer
	Private _likelihoodRatio As Double
	Private _residual As Double
	Private _degreesOfFreedom As Integer
	''' <summary>
	''' Array fields are declared without bounds, so they are Nothing until they are assigned or
	''' sized with ReDim. Reading Length or an element first throws NullReferenceException. ReDim
	''' Preserve on a Nothing array simply allocates it.
	''' </summary>
	Private _values() As Double
	Private _weights() As Double
	Private _ratioSquared As Double
	''' <summary>
	''' String fields start as Nothing, so calling a member such as Trim or Length on one before
	''' assignment throws NullReferenceException.
	''' </summary>
	Private _title As String
	Private _factors() As Factors.FactorType
	Private _interactions() As Factors.FactorType
	''' <summary>
	''' ValuePrecision is Private like the other fields, even though it lacks the underscore prefix.
	''' </summary>
	Private ValuePrecision As Integer
	Private _maxLevel As Integer
	Private _formats() As String
	Private _pageIndex As Integer
	Private _pageSize As Integer
	Private _activeCount As Double
	Private _stepCount As Integer
	Private _seed As Integer
	Private _expValue As Double
	Private _expLowerBound As Double
	Private _expUpperBound As Double
	Private _panel As ZENDEZO.PanelFrm
	Private _covariates() As Factors.FactorType
	Private _covariateCount As Integer
	Private _groupIndexes() As Integer
	Private _confidenceLevel As Double
	Private _categoryType As LogLinearModels.MLCatType
	Private _heResult As Reporting2.HeType
	Private _activeIndex As Integer
	Private _height As Integer
	Private _marginLeft As Integer
	Private _marginTop As Integer
	Private _selectedIndex As Integer
	Private _plotInput As Reporting2.ScatPlotInType
	Private _plotOutput As Reporting2.ScatPlotInType
	Private _plotCount As Integer
	Private _tickCount As Integer
	Private _axisIndex As Integer
	Private _colorIndex As Integer
	Private _symbolIndex As Integer
	Private _lineWidth As Integer
	Private _fontSize As Integer
	Private _decimalPlaces As Integer
	Private _currentRow As Integer
	Private _rowIndex As Integer
	Private _columnStart As Integer
	Private _logCap As Double
	Private _yMinimum As Double
	Private _printedCount As Integer
	Private _yScale As Double
	Private _lastIndex As Integer
	Private _sortOrder As Integer
	Private _repeatCount As Integer
	Private _permutations As Integer
	Private _outputPath As String
	Private _columnIndex As Integer
	Private _coxModel As CoxModels.CoxModelType
	Private _coxNullModel As CoxModels.CoxModelType
	Private _coxFullModel As CoxModels.CoxModelType
	Private _rowCount As Integer
	Private _censorCount As Integer
	Private _riskSetCount As Integer
	Private _strataCount As Integer
	Private _timeIndex As Integer
	Private _statusIndex As Integer
	Private _nodeCount As Integer
	Private _edgeCount As Integer
	Private _panelObjects() As Reporting2.PanelObjType
	Private _regressionRows() As CoxModels.CoxRegDataType
	Private _headerValues() As Object
	Private _columnValues() As Object
	Private _bandCount As Integer
	Private _poisDetails() As AnalysisModels.PoisSSDetType
	Private _poisDetailCount As Integer
	Private _poisRate As Double
	Private _poisSummaries() As AnalysisModels.PoisSSSumType
	Private _correction As Double
	Private _expectedCounts() As Double
	Private _dimension As Integer
	Private _rulerNames() As String
	Private _rulerUnits() As String
	Private _caption As String
	Private _footnotes() As String
	Private _sectionCount As Integer
	Private _rulers() As Reporting2.RulerType
	Private _limit As Double
	Private _ticksPerRuler As Integer
	Private _offset As Double
	''' <summary>
	''' _sectionCount2 is storage separate from _sectionCount, so updating one leaves the other
	''' unchanged.
	''' </summary>
	Private _sectionCount2 As Integer
	Private _sections() As Reporting2.SectionListType
	Private _scatterPlots() As LegendStructures.ScatterPlotType
	Private _fileName As String
	Private _plotColumns As Integer
	Private _plotRows As Integer
	Private _pageNumber As Integer
	Private _strokeWidth As Double
	Private _summary As Reporting2.AxisInfo
	Private _termIndex As Integer
	Private _summaryText As String
	Private _summaryCount As Integer
	Private _summaryFactors() As Factors.FactorType
	Private _residualIndex As Integer
	Private _valueTypes() As Values.ValueType
	Private _valueName As String
	Private _valueScale As Double
	Private _valueLabels() As String
	Private _valueUnits() As String
	Private _valueCache() As Object
	Private _valueIndexes() As Integer
	Private _valueFormat As String
	Private _valueDefaults() As Object
	Private _defaultFactors() As Factors.FactorType
	Private _defaultValues() As Object
	Private _defaultLabel As String
	Private _defaultScale As Double
	Private _defaultOffset As Double
	Private _defaultCount As Integer
	Private _defaultIndex As Integer
	Private _logReference As Double
	Private _epsilon As Double
	Private _significance As Double
	''' <summary>
	''' An enum field starts at the enum's zero value, which need not match any named member of the
	''' enum.
	''' </summary>
	Private _alternativeHypothesis As ZENDEZO.Enums._AlternativeHypo
	Private _hypothesisName As String
	Private _minimumEffect As Double
	Private _maximumEffect As Double
	Private _lowerLimit As Double
	Private _upperLimit As Double
	Private _stepSize As Double
	Private _priorWeight As Double
	Private _notes As String
	Private _description As String
End Class
End Namespace
