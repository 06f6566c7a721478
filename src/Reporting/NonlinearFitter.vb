' Declares the per-instance working state of the NonlinearFitter class: counters, loop indices,
' accumulators, text buffers, numeric work arrays and report-layout objects, plus a constructor
' that sizes three of the arrays. These are instance fields rather than locals, so the value one
' method of the class leaves in a field is the value the next method on the same instance reads.
' Every field starts at its type default until assigned: zero for numbers, and Nothing for
' strings, objects and arrays. Option Strict Off allows implicit narrowing, so a Double can be
' stored in an Integer field without a cast, and it allows late-bound member calls on the
' Object-typed fields.
Option Strict Off
Option Explicit On
Namespace Reporting
Partial Friend NotInheritable Class NonlinearFitter

	Private _triangularCount As Integer
	Private _sweepFactor As Double
	Private _savedBeta As Double
	Private _labelLines() As String
	Private _pendingCount As Integer
	Private _gradientLength As Integer
	Private _betaText As String
	Private _fitState As RegressionModule.CFitType
	''' <summary>
	''' Typed as Object, so under Option Strict Off its members are resolved only at run time, and a
	''' misspelled or missing member fails when that call executes rather than at compile time.
	''' </summary>
	Private _objectBuffer As Object
	Private _statusText As String
	Private _lastValue As Double
	Private _boundHitCount As Integer
	''' <summary>
	''' A rectangular two-dimensional array that stays Nothing until a ReDim gives it both bounds.
	''' ReDim Preserve can then change only the last dimension.
	''' </summary>
	Private _observationMatrix(,) As Double
	Private _precisionMode As Integer
	Private _seriesCount As Integer
	Private _modelTextX As String
	Private _modelTextY As String
	Private _stepDelta As Double
	Private _residualDof As Double
	Private _startBeta() As Double
	Private _funcData() As RegressionModule.FuncDataType
	Private _rowIndex As Integer
	Private _errorMessage As String
	Private _columnIndex As Integer
	Private _panelForm As ZENDEZO.PanelFrm
	Private _rowLabels() As String
	Private _directionalDerivative As Double
	Private _heState As Reporting2.HeType
	Private _termIndex As Integer
	Private _nextIndex As Integer
	Private _lambdaValue As Double
	Private _countA As Integer
	Private _parameterIndex As Integer
	Private _matrixRow As Integer
	Private _matrixColumn As Integer
	Private _sweepLimit As Integer
	Private _sweepStart As Integer
	Private _countB As Integer
	Private _countC As Integer
	Private _iterationCount As Integer
	Private _innerIndex As Integer
	Private _previousIndex As Integer
	Private _paramIndex As Integer
	Private _workVector() As Double
	Private _rowScanIndex As Integer
	Private _lowerIndex As Integer
	Private _pivotIndex As Integer
	Private _tempIndexA As Integer
	Private _colScanIndex As Integer
	Private _packedIndex As Integer
	Private _diagonalIndex As Integer
	Private _trustRadius As Double
	Private _radiusGrowFactor As Double
	Private _radiusShrinkFactor As Double
	Private _minimumRadius As Double
	Private _dimensionCount As Integer
	Private _dimensionLimit As Integer
	Private _logDenominator As Double
	Private _logNumerator As Double
	Private _upperBoundVector() As Double
	Private _dimensionOffset As Integer
	Private _iterationLimit As Integer
	Private _maxLagCount As Integer
	Private _maxIterations As Integer
	Private _maxModelPower As Integer
	Private _equationText As String
	Private _regressionSumSquares As Double
	Private _fitIndex As Integer
	Private _residualSumSquares As Double
	Private _nonEmptyRowCount As Integer
	Private _printType As MatrixPrintHelpers.MatPrintType
	Private _activeCount As Integer
	Private _marquardtLambda As Double
	Private _packedSize As Integer
	Private _derivPrecision As Integer
	Private _xModelText As String
	Private _yModelText As String
	Private _observationTotal As Integer
	Private _sampleCounter As Integer
	Private _termCount As Integer
	Private _predictorCount As Integer
	Private _responseIndex As Integer
	Private _panelObjects() As Reporting2.PanelObjType
	Private _maskArray() As Integer
	Private _convergenceTol As Double
	Private _scaleVector() As Double
	Private _hessianSize As Integer
	Private _jacobianRows As Integer
	Private _stepScale As Double
	Private _observedValue As Double
	Private _observedWeight As Double
	Private _weightVector() As Double
	Private _penaltyValue As Double
	Private _responseVector() As Double
	Private _previousValue As Double
	Private _observationIndex As Integer
	Private _dataRowCount As Integer
	Private _rSquared As Double
	Private _reportLabels() As String
	Private _rulerObjects() As Reporting2.RulerType
	Private _constraintValue As Double
	Private _boundRatio As Double
	Private _absoluteStep As Double
	Private _absoluteDistance As Double
	Private _boundIndex As Integer
	Private _boundValue As Double
	Private _sectionCount As Integer
	Private _sectionList() As Reporting2.SectionListType
	Private _columnCount As Integer
	''' <summary>
	''' This flag and the seven that follow are Integers rather than Booleans, so each starts at 0
	''' until some method assigns it.
	''' </summary>
	Private _showFitPlot As Integer
	Private _showTransformedFitPlot As Integer
	Private _verboseMode As Integer
	Private _showResidualProbPlot As Integer
	Private _showTransformedResidualProbPlot As Integer
	Private _showResidualPlot As Integer
	Private _showTransformedResidualPlot As Integer
	Private _showObservedTable As Integer
	Private _stepSize As Double
	Private _scatterPlots() As LegendStructures.ScatterPlotType
	Private _plotTitle As String
	Private _scatPlotMaker As Reporting2.ScatPlotMakeType
	Private _normalMatrix() As Double
	Private _stepGradient() As Double
	Private _stepLength As Double
	Private _initialStep As Double
	Private _gradientCount As Integer
	Private _meanValue As Double
	Private _currentValue As Double
	Private _directionVector() As Double
	Private _deltaValue As Double
	Private _headerWritten As Integer
	Private _totalSumSquares As Double
	Private _statsType As Reporting2.AxisInfo
	Private _confidenceHalfWidth As Double
	Private _critValue As Double
	Private _altVector() As Double
	Private _lowerTol As Double
	Private _labelText As String
	Private _printRow As Integer
	Private _printColumns() As Integer
	Private _valueTypes() As Values.ValueType
	Private _varianceVector() As Double
	Private _yValue As Double
	Private _xValue As Double
	Private _zValue As Double
	Private _wValue As Double
	''' <summary>
	''' Like _columnObjects and _labelObjects below, its elements are Object. Reading them into
	''' typed variables relies on the implicit conversions that Option Strict Off permits.
	''' </summary>
	Private _rowObjects() As Object
	Private _columnObjects() As Object
	Private _designMatrix(,) As Double
	Private _basisVector() As Double
	Private _targetVector() As Double
	Private _pivotValue As Double
	Private _transformedVector() As Double
	Private _sumValue As Double
	Private _dfNumerator As Integer
	Private _dfDenominator As Integer
	Private _responseValue As Double
	Private _predictedValue As Double
	Private _errorValue As Double
	Private _squaredError As Double
	Private _labelObjects() As Object
	Private _parameterVector() As Double
	Private _lowerLimit As Double
	Private _upperLimit As Double
	Private _xVector() As Double
	''' <summary>
	''' Despite its name, this holds a single Double rather than an array, unlike _xVector above it.
	''' </summary>
	Private _yVector As Double
	Private _selectedIndex As Integer
	Private _selectedColumn As Integer
	Private _finalValue As Double

	''' <summary>
	''' VB array bounds are upper indices, so the sizes given here are one more than the numbers
	''' written. Every array field not sized here is still Nothing after construction, and indexing
	''' it before a method allocates it throws a NullReferenceException.
	''' </summary>
	Public Sub New()
		' Allocates eight slots, indices 0 to 7. Each string element is Nothing until assigned.
		_rowLabels = New String(7) {}
		' Allocates eleven RulerType slots, indices 0 to 10.
		_rulerObjects = New Reporting2.RulerType(10) {}
		' Allocates two slots, indices 0 and 1. Writing index 2 throws an IndexOutOfRangeException
		' unless the array is first enlarged with ReDim Preserve, which keeps the two existing
		' entries.
		_sectionList = New Reporting2.SectionListType(1) {}
	End Sub

End Class
End Namespace
