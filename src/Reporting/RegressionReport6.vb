' Holds only private fields: the working state of a reporting class, such as counters, degrees of
' freedom, plot and export settings, model results and text buffers. Nothing here assigns them, so
' numeric fields start at zero and strings, arrays and Object fields start as Nothing. Because the
' class is Partial, every declaration of RegressionReport6 shares these fields, so any method in
' it can read or change them.
Namespace Reporting
Partial Friend NotInheritable Class RegressionReport6

	''' <summary>
	''' Declared As Object, so it accepts any value, and reading it as a specific type needs a cast
	''' or conversion.
	''' </summary>
	Private _state As Object

	'=================================================================
	'PART 1 VARIABLE DECLARATIONS
	'=================================================================
	'CA.  Debug and Misc Variables
	Private _alphaTicks As Integer
	Private _columnCount As Integer
	Private _currentRow As Integer
	Private _minValue As Double
	Private ZeroPad As Integer
	Private _significanceMark As String
	Private _width As Integer
	Private _height As Integer
	'CB.  Equation Variables
	Private _stepDf As Double
	Private _remainingDf As Double
	Private _withinDf As Double
	Private _errorDf As Double
	'CC.  Matrix and Array Variables
	Private _gridValues(,) As Double
	Private _tolerance As Double
	Private _reportMode As Integer
	'CD.  Print Control Variables
	Private _panel As ZENDEZO.PanelFrm
	'CE.  General Analysis Control variables (Set by Options form)
	Private _valueSource As Values.ValueType
	Private _peakValue As Double
	''' <summary>
	''' Like every array declared here without bounds, this starts as Nothing, so UBound or For Each
	''' on it fails until it is sized.
	''' </summary>
	Private _binIndices() As Integer
	Private _meanValue As Double
	Private _reportWriter As Reporting2.HeType
	'CF.  Data Variables
	Private _selectedIndices() As Integer
	Private _lineCount As Integer
	Private _unitLabel As String
	'Variables Related to the Print Program
	Private _blockIndex As Integer
	Private _rightOffset As Integer
	Private _inputPlot As Reporting2.ScatPlotInType
	Private _outputPlot As Reporting2.ScatPlotInType
	Private _markerSize As Integer
	Private _labelFontSize As Integer
	Private _lastRow As Integer
	Private _decimalPlaces As Integer
	Private _colorIndex As Integer
	Private _dashStyle As Integer
	'Forest Plot specific variables
	Private _weights() As Double
	'Variables for calculating MR-Egger results
	Private _model As PlotStructures.MRType
	Private _alternateResult As PlotStructures.MRType
	''' <summary>
	''' Also a two-dimensional array that is Nothing until a ReDim gives both bounds.
	''' </summary>
	Private _covariance(,) As Double
	Private _maxRatio As Double
	Private _fileName As String
	Private _subModelA As LogLinearModels.MRSubMDLType
	Private _subModelB As LogLinearModels.MRSubMDLType
	Private TermMeanSquare As Double
	'Variables for printing a matrix
	Private _matPrint As MatrixPrintHelpers.MatPrintType
	'Log file and other output variables
	Private _reportColumns As Integer
	Private _lineCount2 As Integer
	Private _longLabelCount As Integer
	Private _exportHeight As Integer
	Private _exportDpi As Integer
	Private _exportQuality As Integer
	''' <summary>
	''' ReDim Preserve can grow this array while keeping existing elements, but only the last
	''' dimension may change size that way.
	''' </summary>
	Private _panelObjects() As Reporting2.PanelObjType
	Private _headerText As String
	Private _footerText As String
	Private _captionText As String
	'  Multiple Logistic Regression Specific Variables
	Private _mlObservation As AnalysisModels.MLObsType
	Private _stepF As Double
	Private _stepFProb As Double
	Private _remainingF As Double
	Private _changeProbability As Double
	Private _cycleCount As Integer
	Private ResidualPower As Double
	Private _sortOrder() As Integer
	'  Cox Regression Specific Variables
	Private _commentText As String
	Private _ratio As Double
	Private _factorIndex As Integer
	Private _itemGroup As Integer
	Private TermPercent As Double
	Private _upperBound As Double
	'  Linear Regression Specific Variables
	Private _observation As AnalysisModels.ObservationRow
	Private _secondarySeries As AnalysisModels.ObservationRow
	Private _regressionModel As Constants.RegressionType
	Private _noiseLevel As Double
	Private _previousResidual As Double
	Private _gainFactor As Double
	'Correlations Variables
	Private _labelNames2() As String
	Private _unitNames() As String
	Private _offsetAngle As Double
	'Cluster Analysis variables
	Private _labels() As String
	Private _chartIndex As Integer
	'Plotting Control Parameters
	Private _rulers() As Reporting2.RulerType
	Private _maxRetries As Integer
	Private _rankOrder() As Integer
	Private _sumSquaredResiduals As Double
	Private _sectionCount As Integer
	''' <summary>
	''' Nothing links _sectionCount to this array's actual length, and only UBound(_sections) is the
	''' bound the runtime enforces.
	''' </summary>
	Private _sections() As Reporting2.SectionListType
	Private _sumSquaredDiffs As Double
	'Structures for Subroutine Parameters
	Private _scatterPlots() As LegendStructures.ScatterPlotType
	Private _sourceName As String
	Private _plotBuilder As Reporting2.ScatPlotMakeType
	Private TermSumSquares As Double
	Private _pointCount As Integer
	Private _azimuth As Double
	Private _eigenvalueTotal As Double
	Private _cumulativePercent As Double
	Private _tagNames() As String
	Private _textLine As LegendStructures.TextLineStructure
	Private _headerLines() As String
	Private _footerLines() As String
	Private _captionLines() As String
	Private _reportBlock As Reporting2.AxisInfo
	'Structures for the OR Subroutine
	Private _dataPath As String
	Private _outputPath As String
	''' <summary>
	''' These Object fields start as Nothing, so an Is Nothing test shows whether a value has been
	''' stored yet.
	''' </summary>
	Private _lastResult As Object
	Private _cachedValue As Object
	Private _pendingValue As Object
	Private _pendingCount As Integer
	Private _alphaLevel As Integer
	''' <summary>
	''' These string and Object arrays are unsized, so code that walks them must check for Nothing
	''' first.
	''' </summary>
	Private _rawLines() As String
	Private _labelNames() As String
	Private _rowValues() As Object
	Private _formatPattern As String
	Private _cellValues() As Object
	Private _separatorText As String
	''' <summary>
	''' An Integer sum that passes 2147483647, for example that value plus 1, raises an
	''' OverflowException under the default integer overflow checks.
	''' </summary>
	Private _checksum As Integer

End Class
End Namespace
