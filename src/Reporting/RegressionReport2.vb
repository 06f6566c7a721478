' Declares the private fields of a partial, non-inheritable class: running sums, counters and
' indices, one- and two-dimensional arrays, strings, Object slots, and values of types declared in
' other namespaces. Numeric fields start at zero, and array, String and Object fields start as
' Nothing until they are assigned.
Namespace Reporting
Partial Friend NotInheritable Class RegressionReport2

#Region "Variables"

	''' <summary>
	''' Integer counters and indices such as this one start at zero on a new instance, so reading
	''' one before it is assigned gives zero rather than failing.
	''' </summary>
	Private _sampleCount As Integer
	Private _alphaCount As Integer
	Private _currentIndex As Integer
	''' <summary>
	''' Double accumulators start at 0.0, so a new instance can add to them directly without first
	''' setting them.
	''' </summary>
	Private _sumY As Double
	Private _pValue As Double
	Private _sumXY As Double
	Private _rmseRatio As Double
	Private _sumSqY As Double
	''' <summary>
	''' Declared without bounds, so this array is Nothing until it is assigned or sized with ReDim,
	''' and reading its Length before then throws NullReferenceException.
	''' </summary>
	Private _coefficients() As Double
	Private _lowerBound As Double
	Private _altCorrLcl As Double
	Private _altCorrUcl As Double
	Private _alpha As Double
	Private _firstRow As Integer
	Private _columnIndices() As Integer
	''' <summary>
	''' Typed as Object, so any value can be stored here, and value types are boxed when assigned.
	''' </summary>
	Private _rawData As Object
	Private _residualSum As Double
	Private _rightHeader As Reporting2.HeType
	Private _rowIndex As Integer
	Private _rowCounter As Integer
	Private _maxIterations As Integer
	Private _axIndex As Integer
	Private _auxIndex As Integer
	Private _cellValues() As Object
	Private _scatterInputX As Reporting2.ScatPlotInType
	Private _scatterInputY As Reporting2.ScatPlotInType
	Private _innerIndex As Integer
	Private _stepCount As Integer
	Private _errorCode As Integer
	Private _linRegAlt As RegressionTypes.LinRegType
	Private _bootstrapCount As Integer
	Private _linRegBootstrap As AnalysisModels.LRBootType
	Private _seedValue As Integer
	''' <summary>
	''' String fields start as Nothing, so calling an instance member such as Length on one before
	''' it is assigned throws NullReferenceException.
	''' </summary>
	Private _summary As String
	Private _matrixPrinter As MatrixPrintHelpers.MatPrintType
	Private _weightVector() As Double
	Private _pageIndex As Integer
	Private _columnCount As Integer
	Private _scaleFactor As Double
	Private _offset As Double
	Private _normalityTestA As NormalityTests.NormTestType
	Private _normalityResults As NormalityTests.NormTestType
	Private _plotState As Integer
	Private _binCount As Integer
	Private _dimensionCount As Integer
	Private _meanValue As Double
	Private _indexCursor As Integer
	Private _minValue As Double
	Private _outputPath As String
	Private _maxValue As Double
	Private _rowData As RegressionTypes.LinearRegressionResult
	Private _r2LclPrev As Double
	Private _pivotValue As Double
	Private _predictedValues() As Double
	Private _regressionModel As Constants.RegressionType
	Private _residualValues() As Double
	Private _rSquared As Double
	Private _corrLclSaved As Double
	Private _confidence As Double
	Private _rowIndex2 As Integer
	Private _columnNames() As String
	Private _rowLabels() As String
	Private _weightValue As Double
	Private _tStatTwo As Double
	Private _pValueTwo As Double
	Private _yMin As Double
	Private _plotObjects() As Object
	Private _weightedDelta As Double
	Private _scaledValue As Double
	Private _splineParams As LegendStructures.SpInParmsType
	Private _noteText As String
	Private _scatterMaker As Reporting2.ScatPlotMakeType
	Private _corrSaved As Double
	Private _spearmanSaved As Double
	Private _expectedValues() As Double
	Private _variableNames() As String
	Private _cumulativeSum As Double
	Private _previousSumWeights As Double
	Private _meanDelta As Double
	Private _missingCount As Integer
	Private _layoutInfo As Reporting2.AxisInfo
	Private _currentLabel As String
	Private _clTypeText As String
	Private _cachedObject As Object
	Private _factorCount As Integer
	Private _factors() As Factors.FactorType
	Private _footnote As String
	Private _obsWeight As Double
	Private _errorFlag As Integer
	Private _rowHeaders() As String
	Private _labels() As String
	Private _rowValues() As Double
	Private _rawCells() As Object
	Private _cellFormat As String
	''' <summary>
	''' Two-dimensional array that is Nothing until sized; GetUpperBound(0) and GetUpperBound(1)
	''' give its limits in each dimension.
	''' </summary>
	Private _covarianceMatrix(,) As Double
	Private _colValues() As Object
	Private _stdDevs() As Double
	Private _plotPoints() As LegendStructures.PlotArrayType
	Private _sharedState As Object
	Private _pendingValues() As Object
	Private _reportTitle As String
	Private _iterationCount As Integer

#End Region
End Class
End Namespace
