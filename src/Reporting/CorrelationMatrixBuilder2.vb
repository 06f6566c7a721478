' Declares the private state of a sealed reporting class: integer and double layout and range
' values, arrays of chart and result records, and strings, all starting at their type defaults
' because nothing here assigns them.
Namespace Reporting
Partial Friend NotInheritable Class CorrelationMatrixBuilder2
#Region "VARIABLES"
	Private _width As Integer
	Private _title As String
	Private _scale As Double
	Private _rowCount As Integer
	Private _columnCount As Integer
	Private _pageIndex As Integer
	Private _minValue As Double
	Private _maxValue As Double
	Private _margin As Integer
	Private _padding As Integer
	Private _spacing As Integer
	Private _offsetX As Double
	Private _offsetY As Double
	Private _leftEdge As Integer
	Private _topEdge As Integer
	Private _rightEdge As Integer
	Private _bottomEdge As Integer
	Private _tickCount As Integer
	Private _level As Integer
	Private _depth As Integer
	Private _rank As Integer
	''' <summary>
	''' Dim at class level declares a Private field, so these fields have the same access as the
	''' Private ones above.
	''' </summary>
	Dim _plotStyle As TslsDefinitions.AnalysisOptions
	''' <summary>
	''' An array declared with empty parentheses stays Nothing until it is allocated, so any read
	''' must first check that it exists.
	''' </summary>
	Dim _gridCells() As TslsDefinitions.ScanResults
	Dim _pointSeries() As TslsDefinitions.GroupSummary
	''' <summary>
	''' Four ranks are declared with no bounds, so every element access takes four subscripts once
	''' the array is sized.
	''' </summary>
	Dim _cellGrid(,,,) As TslsDefinitions.ComparisonResult
#Region "Fit Variables"
	Dim _flags As Integer
	Private _headerKind As Reporting2.HeType
	Private _scatterInput As Reporting2.ScatPlotInType
	Private _scatterPlots() As LegendStructures.ScatterPlotType
	''' <summary>
	''' Unlike the other arrays, this one is allocated when the object is built, with bounds 0 to 1,
	''' which gives two elements.
	''' </summary>
	Private _sections(1) As Reporting2.SectionListType
	Private _values() As Values.ValueType
	Dim _scatterMaker As Reporting2.ScatPlotMakeType
	Private _rulers() As Reporting2.RulerType
	Dim _names() As String
	Dim _linePlotParameters As ChartParameterTypes.LinePlotParmsType
	Private _keys() As String
	Dim _items() As Object
	Dim _results() As Object
	Dim _extras() As Object
	Private _regions() As RegressionUtilities.TermInfo
	Dim _lines() As String
	Dim _tags() As String
	Private _format As String
	Dim _label As String
	Private _order As Integer
	Private _caption As String
	Private _startIndex As Integer
	Private _endIndex As Integer
	Private _cursor As Integer
	Private _precision As Integer
	Private _sequence As Integer
	Private _step As Integer
	Private _mode As Integer
	Private _phase As Integer
	''' <summary>
	''' Each name on this line has its own As clause, and the four arrays stay Nothing until they
	''' are allocated.
	''' </summary>
	Private _xValues() As Double, _yValues() As Double, _panelObjects() As Reporting2.PanelObjType, _panel As ZENDEZO.PanelFrm, _coefficients() As Double
	Private _offset As Integer, _limit As Integer
#End Region

	''' <summary>
	''' Doubles start at 0, so each start and end pair describes a zero-width span until it is
	''' assigned.
	''' </summary>
	Dim _xStart As Double, _xEnd As Double, _yStart As Double, _yEnd As Double, _zStart As Double
	Dim _zEnd As Double, _threshold As Double
	Dim _index As Integer, _count As Integer, _total As Integer, _capacity As Integer
	Dim _ratio As Double, _weight As Double, _gain As Double, _bias As Double, _tolerance As Double
#End Region

End Class
End Namespace
