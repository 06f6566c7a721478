' Holds the layout, scaling, data and chart state for this class as fields. The constructor
' allocates only the section-list array, so every other array field starts as Nothing and every
' numeric field starts at zero.
Namespace Reporting
	Partial Friend NotInheritable Class CorrelationMatrixBuilder3
		Public Sub New()
			' VB array bounds are inclusive upper bounds, so (2) - 1 = 1 gives two slots, indices
			' 0 and 1; reading index 2 throws IndexOutOfRangeException.
			_sectionLists = New Reporting2.SectionListType((2) - 1){}
		End Sub

		Private _pageNumber As Integer
		Private _title As String, _marginLeft As Double
		Private _rowCount As Integer, _columnCount As Integer, _sectionIndex As Integer, _scaleX As Double, _scaleY As Double
		''' <summary>
		''' At class level Dim declares a Private field, so these fields have the same access as the
		''' Private ones around them.
		''' </summary>
		Dim _minX As Integer
		Dim _minY As Integer
		Dim _maxX As Integer
		Dim _offsetX As Double
		Dim _offsetY As Double

		Private _tickCount As Integer
		Private _labelWidth As Integer
		Private _labelHeight As Integer
		Private _lineWidth As Integer
		Private _pointCount As Integer
		Private _seriesCount As Integer
		Private _gridSpacing As Integer
		Private _footer As String, _pageWidth As Integer, _pageHeight As Integer, _header As String
		Private _plotArea As TslsDefinitions.AnalysisOptions
		Dim _axisTicks() As TslsDefinitions.ScanResults
		Private _dataPoints() As TslsDefinitions.GroupSummary
		''' <summary>
		''' This four-dimensional array is Nothing until it is dimensioned, so indexing it before a
		''' ReDim or assignment throws NullReferenceException.
		''' </summary>
		Dim _cellGrid(,,,) As TslsDefinitions.ComparisonResult
		Private _activeIndex As Integer
		Dim _headerType As Reporting2.HeType
		Dim _scatPlotInput As Reporting2.ScatPlotInType
		Dim _scatterPlots() As LegendStructures.ScatterPlotType
		Private _sectionLists() As Reporting2.SectionListType
		Private _values() As Values.ValueType
		Dim _scatPlotMaker As Reporting2.ScatPlotMakeType
		Dim _rulers() As Reporting2.RulerType
		Private _labels() As String
		Dim _linePlotParms As ChartParameterTypes.LinePlotParmsType
		Dim _legendNames() As String, _extraValues() As Object, _rowValues() As Object, _cellValues() As Object
		Private _chartLabels() As RegressionUtilities.TermInfo
		Dim _axisTitles() As String
		Dim _seriesNames() As String
		Private _startX As Integer, _startY As Integer, _endX As Integer, _fileName As String, _dpi As Integer, _zoomLevel As Integer, _precision As Integer, _rotation As Integer, _margin As Integer
		Private _lowerBound As Double, _upperBound As Double, _stepSize As Double, _minValue As Double, _maxValue As Double, _averageValue As Double, _deviation As Double
		Private _columnWidth As Integer, _rowHeight As Integer, _gap As Integer, _padding As Integer, _ratioX As Double, _ratioY As Double, _thresholdA As Double, _thresholdB As Double, _weight As Double
		''' <summary>
		''' _xValues and _yValues start as Nothing, and this class does not require them to have
		''' matching lengths.
		''' </summary>
		Private _xValues() As Double
		Private _yValues() As Double
		Dim _panelObjects() As Reporting2.PanelObjType
		Dim _panel As ZENDEZO.PanelFrm
		Dim _coordinates() As Double
		Private _firstIndex As Integer
		Private _lastIndex As Integer
	End Class
End Namespace
