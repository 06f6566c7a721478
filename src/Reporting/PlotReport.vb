' Declares the private per-instance state of a report-plotting class as field declarations only,
' with no methods among them. Every value starts at its language default until some member assigns
' it.
Namespace Reporting
Partial Friend NotInheritable Class PlotReport
    ''' <summary>
    ''' Dim at class level declares private instance fields. Integer and Double fields start at zero
    ''' and String fields start as Nothing, so code reading them before any assignment sees those
    ''' defaults.
    ''' </summary>
    Dim _skippedCount As Integer
    Dim _ratio As Double
    Dim _outOfTolerance As Integer
    Dim _sampleCount As Integer
    Dim _offset As Double
    Dim _scale As Double
    Dim _precision As Integer
    ''' <summary>
    ''' These count- and flag-named fields are typed Integer rather than Boolean, so each one starts
    ''' at zero.
    ''' </summary>
    Dim _headerWritten As Integer
    Dim _rowIndex As Integer
    Dim _plotMode As Integer
    Dim _titleText As String
    Dim _subtitleText As String
    Dim _xAxisLabel As String
    Dim _yAxisLabel As String
    Dim _legendText As String
    Dim _footerText As String
    Dim _fileName As String
    Dim _unitText As String
    Dim _formatText As String
    Dim _deviation As Double
    Dim _caption As String
    Dim _displayName As String
    Dim _sourceName As String
    Dim _columnCount As Integer
    Dim _startIndex As Integer
    Dim _endIndex As Integer
    Dim _threshold As Double
    Dim _seriesCount As Integer
    Dim _labelPosition As Integer
    Dim _gridLines As Integer
    Dim _markerSize As Integer
    Dim _minValue As Double
    Dim _maxValue As Double
    Dim _stepSize As Double
    Dim _firstColumn As Integer
    Dim _lastColumn As Integer
    Dim _dateFormat As String
    Dim _decimals As Integer
    Dim _lineStyle As Integer
    Dim _colorIndex As Integer
    Dim _exportPath As String
    Dim _pageWidth As Integer
    Dim _pageHeight As Integer
    Dim _rulerCount As Integer
    Dim _tolerancePercent As Double
    Dim _showPlotTwo As Integer
    Dim _modeOneEnabled As Integer
    Dim _modeZeroEnabled As Integer
    Dim _pageNumber As Integer
    Dim _headerRows As Integer
    Dim _footerRows As Integer
    Dim _cellIndex As Integer
    Dim _groupIndex As Integer
    Dim _maxIterations As Integer
    Dim _itemCount As Integer
    Dim _outputPrefix As String
    Dim _baseline As Double
    Dim _numberFormat As String
    Dim _decimalFormat As String
    Dim _noneFlag As Integer
    Dim _loopIndex As Integer
    ''' <summary>
    ''' Arrays declared with empty parentheses start as Nothing, not as empty arrays. They need
    ''' ReDim or an assignment before they can be indexed or have their Length read.
    ''' </summary>
    Dim _baseValues() As Double
    Dim _settings As TslsDefinitions.ChartData
    Dim _iterTypes() As TslsDefinitions.FBIterType
    Dim _dataPoints() As TslsDefinitions.Coefficient
    Dim _pageIndexes() As Integer
    Dim _columnIndexes() As Integer
    Dim _printState As Reporting2.HeType
    Dim _scatterInput As Reporting2.ScatPlotInType
    ''' <summary>
    ''' This single Dim declares both _leftValue and _rightValue As Object. Each starts as Nothing
    ''' and can hold a value of any type, with value types stored boxed.
    ''' </summary>
    Dim _leftValue, _rightValue As Object
    Dim _factors() As Factors.FactorType
    Dim _yValues() As Double
    Dim _labels() As String
    Dim _rowValues() As Object
    Dim _orderIndexes() As Integer
    Dim _observed() As Double
    ''' <summary>
    ''' This is a two-dimensional array that is also Nothing until it is dimensioned. The bounds of
    ''' each dimension are read separately, with GetUpperBound(0) and GetUpperBound(1).
    ''' </summary>
    Dim _matrix(,) As Double
    Dim _sheetName As String
    Dim _expected() As Double
    Dim _columnNames() As String
    Dim _rulers() As Reporting2.RulerType
    Dim _sectionList() As Reporting2.SectionListType
    Dim _scatterPlots() As LegendStructures.ScatterPlotType
    Dim _scatterMaker As Reporting2.ScatPlotMakeType
    Dim _titles() As String
    Dim _notes() As String
    Dim _axisNames() As String
    Dim _seriesNames() As String
    Dim _captions() As String
    Dim _units() As String
    Dim _pageBreaks() As Integer
    Dim _layout As Reporting2.AxisInfo
    Dim _valueKinds() As Values.ValueType
    Dim _paths() As String
    Dim _cellValues() As Object
    Dim _lowIndex As Integer
    Dim _highIndex As Integer
    Dim _pointIndex As Integer
    Dim _errorCount As Integer
    Dim _seriesIndex As Integer
    Dim _reportName As String
    Dim _panelObjects() As Reporting2.PanelObjType
    Dim _panel As ZENDEZO.PanelFrm

    Dim _meanValue As Double
    ''' <summary>
    ''' _isBusy is the only Boolean field declared here, and it starts as False.
    ''' </summary>
    Dim _isBusy As Boolean

End Class
End Namespace
