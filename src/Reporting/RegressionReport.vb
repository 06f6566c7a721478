Namespace Reporting
Partial Friend NotInheritable Class RegressionReport

	'Define class global variables
	Dim _userTag As Object
	''' <summary>
	''' Every Dim field here is Private to the class and starts at its type's default: 0 for
	''' numbers, and Nothing for strings, arrays and class-typed values.
	''' </summary>
	Dim _alphaLimit As Integer
	Dim _columnCount As Integer
	Dim _columnIndex As Integer
	Dim _minValue As Double
	Dim _sampleCount As Integer
	''' <summary>
	''' Despite having no underscore, this field is Private like the rest, as are HeaderCount,
	''' SummaryText and EstimatedPower.
	''' </summary>
	Dim SignificanceLabel As String
	Dim _fontSize As Integer
	Dim _lineWidth As Integer
	Dim _termDf As Double
	Dim _nax As Double
	Dim _rowFactor As Double
	Dim _remainingRows As Double
	Dim _dfError As Double
	Dim _angle As Double
	Dim _freeDf As Double
	''' <summary>
	''' Declared with rank two but no bounds, so it stays Nothing until a ReDim or an assignment
	''' gives it a shape, and indexing it before then throws.
	''' </summary>
	Dim _matrixData(,) As Double
	Dim _pressure As Double

	Dim _analysisMode As Integer
	Dim _criticalValue As Double
	Dim _damping As Double
	Dim _mass As Double

	Dim _panel As ZENDEZO.PanelFrm
	Dim _currentValue As Values.ValueType
	Dim _loadFactor As Double
	''' <summary>
	''' A one-dimensional array declared with empty parentheses holds Nothing, not an empty array,
	''' until allocated, so reading its Length or an element first throws NullReferenceException.
	''' </summary>
	Dim _nodeIds() As Integer
	Dim _gravity As Double
	Dim _header As Reporting2.HeType
	Dim _edgeIds() As Integer
	Dim _stepIndex As Integer
	Dim _label As String
	Dim _currentIndex As Integer

	Dim _rowIndex As Integer
	Dim _dataTotal As Integer


	Dim _seriesCount As Integer
	Dim _scatterInput As Reporting2.ScatPlotInType
	Dim _scatterOutput As Reporting2.ScatPlotInType


	Dim _pageNumber As Integer
	Dim _lineCount As Integer

	Dim _matrixSize As Integer

	Dim _modelIndex As Integer
	Dim _xIndex As Integer
	Dim _cellCount As Integer
	Dim _iterationLimit As Integer
	Dim _convergenceSteps As Integer

	Dim HeaderCount As Integer

	Dim _weights() As Double
	Dim _results As PlotStructures.MRType
	''' <summary>
	''' Like the other two-dimensional field, this has no shape until it is allocated or assigned.
	''' </summary>
	Dim _jacobian(,) As Double
	Dim _maxRatio As Double

	Dim SummaryText As String
	Dim _subModel As LogLinearModels.MRSubMDLType

	Dim _termMeanSquare As Double
	Dim _matPrinter As MatrixPrintHelpers.MatPrintType
	Dim _startRow As Integer
	Dim _endRow As Integer

	Dim _selectedIndex As Integer
	Dim _visibleCount As Integer

	Dim _sectionStart As Integer
	Dim _sectionEnd As Integer
	Dim _panelObjects() As Reporting2.PanelObjType
	Dim _outputPath As String
	Dim _templateName As String
	Dim _comment As String
	Dim _observations As AnalysisModels.MLObsType




	Dim _ambientTemp As Double
	Dim _baseLoad As Double
	Dim _peakLoad As Double
	Dim _rSquareRatioB As Double
	Dim _tickCount As Integer

	Dim EstimatedPower As Double
	Dim _indexMap() As Integer
	Dim _description As String

	Dim _density As Double
	Dim _rank As Integer
	Dim _groupId As Integer
	Dim _frequency As Double
	Dim _amplitude As Double
   ''' <summary>
   ''' Private and a class-level Dim give the same access, so this pair differs from its neighbours
   ''' only in how it is written.
   ''' </summary>
   Private _currentRow As AnalysisModels.ObservationRow
   Private _rightBound As AnalysisModels.ObservationRow
	Dim _regression As Constants.RegressionType
	Dim _previousY As Double
	Dim _previousResidual As Double
	Dim _residual As Double

	Dim _headers() As String
	Dim _rowLabels() As String

	Dim _variance As Double

	Dim _sectionTitles() As String

	Dim _reportKind As Integer
	Dim _rulers() As Reporting2.RulerType
	Dim _tickStep As Integer
   Dim _sortOrder() As Integer
	Dim _sumSquaredResiduals As Double

	Dim _sectionCount As Integer
	Dim _sectionLists() As Reporting2.SectionListType
	Dim _sumSquaredDiffs As Double
	Dim _scatterPlots() As LegendStructures.ScatterPlotType

	Dim _exportFormat As String
	Dim _scatterBuilder As Reporting2.ScatPlotMakeType
	Dim _minDelta As Double
	Dim _pointTotal As Integer

	Dim _maxRange As Double
	Dim _midpoint As Double
	Dim _cumulativePercent As Double

	Dim _headerLabels() As String

	Dim _textLine As LegendStructures.TextLineStructure

	Dim _footerLines() As String
	Dim _columnLabels() As String
	Dim _captions() As String
	Dim _legendItem As Reporting2.AxisInfo
	Dim _freqLabel As String
	Dim _labelText As String
	''' <summary>
	''' With no As clause this field is typed Object, so it can hold a value of any type and calls
	''' on it are bound late.
	''' </summary>
	Dim _criticalValueText

	Dim _lastIndex As Integer
	Dim _retryCount As Integer
	Dim _keys() As String
	Dim _formatStrings() As String
	Dim _items() As Object
	Dim _formatString As String
	Dim _buffer() As Object
	Dim _pathPrefix As String
	''' <summary>
	''' Integer fields such as this start at 0, so reading 0 cannot tell an unset value from an
	''' assigned zero.
	''' </summary>
	Dim _version As Integer

End Class
End Namespace
