' Declares the private per-instance state of a partial reporting class: counters, statistics,
' labels, arrays and the scatter-plot, linear-regression and normality-test structures that every
' part of the class can read and write.
Namespace Reporting
Partial Friend NotInheritable Class RegressionReport7
	''' <summary>
	''' Class-level Dim declares private fields; each Integer and Double here starts at 0 in a new
	''' instance, so a counter used only for incrementing needs no explicit reset before its first
	''' use.
	''' </summary>
	Dim _sampleCount As Integer
	Dim _alphaCount As Integer
	Dim _outcomeCount As Integer
	Dim ThresholdLower As Double
	Dim ProbabilityLower As Double
	Dim _sumXY As Double
	Dim _coefficientOfVariation As Double
	Dim _determinantValue As Double
	''' <summary>
	''' Arrays declared with empty parentheses, like this one, are Nothing until ReDim gives them
	''' bounds; indexing one before then throws NullReferenceException, and ReDim without Preserve
	''' discards earlier contents.
	''' </summary>
	Dim _sumsByColumn() As Double
	Dim _residualSum As Double
	Dim SpearmanLowerBound As Double
	Dim SpearmanUpperBound As Double
	Dim _betaTailProb As Double
	Dim _panel As ZENDEZO.PanelFrm
	Dim _isFirstRow As Integer
	Dim _rowFlags() As Integer
	''' <summary>
	''' Typed As Object, so it can hold any value; value types placed here are boxed and must be
	''' converted back before typed arithmetic.
	''' </summary>
	Dim _pendingValue As Object
	Dim _tolerance As Double
	Dim _reportState As Reporting2.HeType
	Dim _secondaryHeader As Reporting2.HeType
	Dim Index As Integer
	Dim _column As Integer
	Dim _colCount As Integer
	Dim _axIndex As Integer
	Dim _lastIndex As Integer
	'Scatter Plot
	Dim _cellValues() As Object
	Dim _scatterInput As Reporting2.ScatPlotInType
	Dim _scatterInputAlt As Reporting2.ScatPlotInType
	Dim _innerIndex As Integer
	Dim _rowIndex As Integer
	Dim _rowLimit As Integer
	'Linear Regression
	Dim _linReg As RegressionTypes.LinRegType
	Dim _linRegBackup As RegressionTypes.LinRegType
	Dim PassCount As Integer
	Dim _bootstrap As AnalysisModels.LRBootType
	Dim _outputColumn As Integer
	Dim _summaryText As String
	Dim _matrixPrint As MatrixPrintHelpers.MatPrintType
	Dim _weights() As Double
	Dim _factorCount As Integer
	Dim _fStatistic As Double
	Dim _rSquared As Double
	'Normality Test
	Dim _normality As NormalityTests.NormTestType
	Dim _normTest As NormalityTests.NormTestType
	Dim _modelCount As Integer
	Dim _sectionACount As Integer
	Dim _residualChartCount As Integer
	Dim _sequenceChartCount As Integer
	Dim _sectionDCount As Integer
	Dim _outputCount As Integer
	Dim _rowsTotal As Integer
	Dim _columnsTotal As Integer
	Dim _panelObjects() As Reporting2.PanelObjType
	Dim _alpha As Double
	Dim _iterations As Integer
	Dim _beta As Double
	Dim _outputNote As String
	Dim _ridgeValue As Double
	Dim _currentRow As RegressionTypes.LinearRegressionResult
	Dim LowerAlphaSquared As Double
	Dim UpperAlphaSquared As Double
	Dim _coefficients() As Double
	Dim _regressionKind As Constants.RegressionType
	Dim _standardErrors() As Double
	Dim _tStatistic As Double
	Dim LowerAlphaLimit As Double
	Dim UpperAlphaLimit As Double
	Dim _currentRowNumber As Integer
	Dim _rowLabels() As String
	Dim _columnLabels() As String
	Dim _logLikelihood As Double
	Dim _sectionTitles() As String
	Dim _displayMode As Integer
	Dim _rulers() As Reporting2.RulerType
	Dim ThresholdUpper As Double
	Dim ProbabilityUpper As Double
	Dim _dwDenominator As Double
	Dim _sectionCount As Integer
	Dim _sectionLists() As Reporting2.SectionListType
	Dim Values() As Object
	Dim _weightedDelta As Double
	Dim _partialSum As Double
	Dim _spParams As LegendStructures.SpInParmsType
	Dim _plotTitle As String
	Dim _scatterBuilder As Reporting2.ScatPlotMakeType
	Dim AlphaSpearmanLower As Double
	Dim AlphaSpearmanUpper As Double
	Dim _scaledValues() As Double
	Dim _factorNames() As String
	Dim _minValueOffset As Double
	Dim _previousWeight As Double
	Dim _meanAdjustment As Double
	Dim _groupCount As Integer
	Dim _columnSettings As Reporting2.AxisInfo
	Dim Conclusion As String
	Dim _clLabel As String
	Dim _tagValue As Object
	Dim _quantityCount As Integer
	Dim _factors() As Factors.FactorType
	Dim ItemVariances() As Double
	Dim _extraMessage As String
	Dim _currentWeight As Double
	Dim _pointCount As Integer
	Dim _lineLabels() As String
	Dim _headerLabels() As String
	Dim _footerLabels() As String
	Dim _noteLabels() As String
	Dim _sectionCTexts() As String
	Dim _axisLabels() As String
	Dim _legendLabels() As String
	Dim _xValues() As Double
	Dim _yValues() As Double
	Dim _extraObjects() As Object
	Dim _formatString As String
	''' <summary>
	''' Covariance is two-dimensional, so ReDim Preserve on it can change only the upper bound of
	''' the last dimension.
	''' </summary>
	Dim Covariance(,) As Double
	Dim _dataCells() As Object
	Dim _meanValues() As Double
	Dim _plotPoints() As LegendStructures.PlotArrayType
	Dim ResponseMatrix() As Double
	Dim _cacheObject As Object
	Dim _bufferObjects() As Object
	Dim _outputFormat As String
	''' <summary>
	''' Like the other Integer counters, this is a 32-bit signed value: under Visual Basic's default
	''' overflow checking, adding 1 to 2,147,483,647 throws OverflowException rather than wrapping
	''' to a negative number.
	''' </summary>
	Dim _rowsCompleted As Integer
End Class
End Namespace
