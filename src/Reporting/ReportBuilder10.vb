Option Strict Off
Option Explicit On
Namespace Reporting
Partial Friend NotInheritable Class ReportBuilder10
	Private _titleText As String
	Private _subtitleText As String
	Private _footerText As String
	Private _headerText As String
	Private _captionText As String
	Private _noteText As String
	Private _pageNumber As Integer
	Private _rowCount As Integer
	Private _columnCount As Integer
	''' <summary>
	''' With Option Strict Off, members used on these Object fields bind late, so a misnamed member
	''' fails only at run time.
	''' </summary>
	Private _sourceData As Object
	Private _dataTable As Object
	Private _resultCache As Object
	Private _selectionState As Object
	Private _modelState As Object
	Private _tagValue As Object
	Private _sectionIndex As Integer
	Private _lineIndex As Integer
	Private _itemIndex As Integer
	Private _fileName As String
	Private _scaleFactor As Double
	Private _fontSize As Integer
	Private _currentDocument As Reporting2.HeType
	''' <summary>
	''' VB gives the upper bound, not the length, so this holds three hypotheses, indices 0 through
	''' 2.
	''' </summary>
	Private _hypotheses(2) As AnalysisModels.HypoType
	''' <summary>
	''' Two section lists, indices 0 and 1.
	''' </summary>
	Private _sectionLists(1) As Reporting2.SectionListType
	''' <summary>
	''' Declared without a size, like _labels and _panelObjects, so it is Nothing until ReDim;
	''' indexing it before then throws.
	''' </summary>
	Private _values() As Object
	Private _labels() As String
	Private _ruler As Reporting2.RulerType
	Private _meanResultOne As GroupSequentialModule.MeanType
	Private _meanResultTwo As GroupSequentialModule.MeanType
	Private _tTestPrimary As GroupSequentialModule.Ttest2TwoMeansType
	Private _tTestSecondary As GroupSequentialModule.Ttest2TwoMeansType
	Private _tTestTertiary As GroupSequentialModule.Ttest2TwoMeansType
	Private _xAxisLabel As String
	Private _yAxisLabel As String
	Private _legendText As String
	Private _commentText As String
	Private _leftMargin As Double
	Private _rightMargin As Double
	Private _topMargin As Double
	Private _bottomMargin As Double
	Private _lineWidth As Double
	Private _lineSpacing As Double
	Private _offsetX As Double
	Private _offsetY As Double
	Private _minValue As Double
	Private _maxValue As Double
	Private _stepSize As Double

	Private _rowHeight As Integer
	Private _columnWidth As Integer
	Private _startRow As Integer
	Private _endRow As Integer
	Private _startColumn As Integer
	Private _endColumn As Integer
	Private _fontWeight As Integer
	Private _alignment As Integer
	Private _sortOrder As Integer
	Private _decimalPlaces As Integer
	Private _precision As Integer
	Private _tickCount As Integer
	Private _colorIndex As Integer
	Private _ratio As Double
	Private _baselineValue As Double
	Private _panelObjects() As Reporting2.PanelObjType
	Private _panelForm As ZENDEZO.PanelFrm
End Class
End Namespace
