' Declares only the private state of a report-writing class: statistics, counters, labels, arrays
' and structure-typed records kept as instance fields. Members of the class therefore share these
' values across calls instead of passing them as arguments. Every field starts at its type's
' default, so code that reads a field before assigning it sees zero, Nothing or an empty
' structure.
Namespace Reporting
Partial Friend NotInheritable Class RegressionReportWriter

    ''' <summary>
    ''' An array declared with empty parentheses holds Nothing until it is assigned or given bounds
    ''' with ReDim, so indexing it or reading Length before that throws NullReferenceException.
    ''' </summary>
    Private _panelObjects() As Reporting2.PanelObjType
    Private _panel As ZENDEZO.PanelFrm
    Private _panelTitle As String
    ''' <summary>
    ''' Double fields start at 0.0, and Double division by zero gives Infinity or NaN instead of
    ''' raising an exception, so an unset divisor passes silently into later results.
    ''' </summary>
    Private _predictedCutoff As Double
    Private _previousValue As Double
    Private _pageCount As Integer
    ''' <summary>
    ''' String fields start as Nothing rather than as a string instance, so calling a member such as
    ''' Length on one before assignment throws.
    ''' </summary>
    Private _headerText As String
    Private _coverageLabel As String
    Private _alphaCount As Integer
    Private _maxRatio As Double
    Private _bottomMargin As Double
    Private _gutterWidth As Double
    Private _betaSignificance As String
    Private _equationText As String
    Private _r2Change As Double
    Private _previousR2 As Double
    Private _innerIndex As Integer
    Private _decompositionTotal As Double
    Private _outerIndex As Integer
    Private _endIndex As Integer
    Private _sortOrder As Integer
    Private _groupIndex As Integer
    Private _precision As Integer
    Private _frequencyLabel As String
    Private _minValue As Double
    Private _maxValue As Double
    Private _meanValue As Double
    Private _termDegrees As Double
    Private _slopeValue As Double
    Private _interceptValue As Double
    Private _seriesCount As Integer
    Private _criticalValue As Double
    Private _denominatorDf As Double
    Private _numeratorDf As Double
    Private _angle As Double
    Private _markerSize As Integer
    Private _rSquareProbability As Double
    Private _rSquareStatistic As Double
    Private _sqr2Probability As Double
    Private _stepF As Double
    Private _residualDf As Double
    Private _termsLeft As Double
    Private _errorDfForTerm As Double
    Private _stepDf As Double
    Private _headerWritten As Integer
    Private _columnIndex As Integer
    Private _matrixKind As Integer
    Private _iterationCount As Integer
    Private _columnIndex2 As Integer
    Private _threshold As Double
    Private _alphaIndex As Integer
    Private _bootstrapCount As Integer
    Private _rowIndex As Integer
    Private _stepCount As Integer
    Private _alphaLevel As Double
    Private _betaLevel As Double
    Private _rSquared As Double
    Private _standardError As Double
    Private _tStatistic As Double
    Private _pValue As Double
    Private _confidenceLevel As Double
    Private _lineCount As Integer
    Private _dfDenominator As Integer
    Private _widthPixels As Integer
    Private _xLabel As String
    Private _yLabel As String
    Private _titleText As String
    Private _subtitleText As String
    Private _captionText As String
    Private _chartFileCount As Integer
    Private _yVarIndex As Integer
    Private _currentPage As Integer
    Private _termNumber As Integer
    Private _mappedIndex As Integer
    Private _reportYear As Integer
    Private _reportMonth As Integer
    Private _reportDay As Integer
    Private _doubleFlag As Integer
    ''' <summary>
    ''' A value type stored in this Object field is boxed, and reading it back needs a conversion or
    ''' late-bound access.
    ''' </summary>
    Private _cachedValue As Object
    Private _valueSource As Values.ValueType
    Private _headerState As Reporting2.HeType
    Private _columnIndexes() As Integer
    Private _scatterInput As Reporting2.ScatPlotInType
    Private _scatterInputAlt As Reporting2.ScatPlotInType
    Private _valueArray() As Double
    Private _modelResult As PlotStructures.MRType
    Private _mrSubModel As LogLinearModels.MRSubMDLType
    Private _matPrinter As MatrixPrintHelpers.MatPrintType
    Private _mlObservations As AnalysisModels.MLObsType
    Private _rowValues2() As Object
    Private _indexArray() As Integer
    Private _regressionModel As Constants.RegressionType
    Private _currentRow As AnalysisModels.ObservationRow
    Private _ySeries As AnalysisModels.ObservationRow
    Private _labels() As String
    Private _rulers() As Reporting2.RulerType
    Private _orderIndexes() As Integer
    Private _sections() As Reporting2.SectionListType
    Private _scatterPlots() As LegendStructures.ScatterPlotType
    Private _scatterMaker As Reporting2.ScatPlotMakeType
    Private _textLines As LegendStructures.TextLineStructure
    Private _layoutInfo As Reporting2.AxisInfo
    Private _groupNames() As String
    Private _dataLabels() As String
    Private _cellValues() As Object
    Private _rowValues() As Object
    Private _lowerBound As Object
    Private _tagObject As Object
    Private _noteText As Object
    Private _fileName As String
    ''' <summary>
    ''' Like the other two-dimensional arrays here, this one stays Nothing until ReDim gives it
    ''' bounds, and ReDim Preserve can resize only its last dimension.
    ''' </summary>
    Private _matrixValues(,) As Double
    Private _rowHeaders() As String
    Private _bottomLabels() As String
    Private _footerLabels() As String
    Private _resultMatrix(,) As Double
    Private _groupLabels() As String
    Private _exportNames() As String
    Private _unitNames() As String
    Private _sampleSizes() As Integer
    ''' <summary>
    ''' These iteration and retry counters start at zero for each new instance, so any limit checked
    ''' against them applies from the first use.
    ''' </summary>
    Private _fitIterations As Integer
    Private _maxIterations As Integer
    Private _minIterations As Integer
    Private _retryCount As Integer

End Class
End Namespace
