' Holds the instance state of ControlChartReport as private fields: strings, integers, doubles,
' arrays, values typed by several reporting and statistics modules, Object fields and one panel
' form reference. No code here reads or writes these fields. The only member with a body is an
' empty constructor, so each field starts at its type's default: 0 for numbers, False for the
' Boolean, and Nothing for strings, arrays, Object fields and the form reference.
Namespace Reporting
Partial Friend NotInheritable Class ControlChartReport

    ''' <summary>
    ''' The String fields start as Nothing, not as a string of zero length, so code that calls
    ''' string methods on them before assigning them would raise a NullReferenceException.
    ''' </summary>
    Private _clTypeLabel As String, _firstLabel As String, _footerText As String

    Private _alphaCount As Integer
    Private _pageHeight As Integer, _marginLeft As Integer, _marginTop As Integer
    Private _marginRight As Integer, _marginBottom As Integer, _rowCount As Integer, _columnCount As Integer
    Private _sampleSize As Integer, _subgroupSize As Integer, _groupIndex As Integer, _plotCount As Integer
    Private _plotIndex As Integer

#Region "  VarDefined MT  "
    Private _dataFileName As String, _lineWidth As Integer, _fontSize As Integer
    Private _colorIndex As Integer, _xAxisTitle As String, _yAxisTitle As String, _chartTitle As String
    Private _decimalPlaces As Integer

#End Region

#Region "  VarDefined PR  "
    Private _dataCount As Integer, _reportName As String, _reportDate As String
    Private _authorName As String, _notesText As String
    Private _upperLimit As Double, _lowerLimit As Double, _seriesCount As Integer, _labelText As String
    Private _meanValue As Double, _stdDevValue As Double, _formatString As String
    Private _currentIndex As Integer, _endIndex As Integer, _headerText As String
    Private _legendText As String, _sectionText As String, _captionText As String
    Private _windowSize As Integer, _offsetValue As Integer, _axisLabel As String
    ''' <summary>
    ''' ValuePrecision has no leading underscore, and it is a separate field from _precision;
    ''' assigning one leaves the other at its own value.
    ''' </summary>
    Private _alphaLevel As Double, ValuePrecision As Integer, _hypothesisProbability As Double, _criticalValue As Double
    Private _precision As Integer, _rowOffset As Integer, _columnOffset As Integer, _drawPlotFlag As Integer
    ''' <summary>
    ''' Flag-like fields such as _hasFirstWmf and _hasSecondWmf are declared As Integer, not
    ''' Boolean, so they start at 0 and can hold any integer, not only two states.
    ''' </summary>
    Private _reportFlag As Integer, _printFlag As Integer, _exportFlag As Integer, _hasSecondWmf As Integer
    Private _hasFirstWmf As Integer, _flagC As Integer, _sectionCount As Integer, _itemCount As Integer
    Private _itemIndex As Integer, _valueCount As Integer, _rankValue As Integer, _bandIndex As Integer
    Private _moveCount As Integer, _stepCount As Integer, _markValue As Integer, _tickCount As Integer
    Private _minValue As Integer, _maxValue As Integer, _seedValue As Integer, _repeatCount As Integer
    Private _lagValue As Integer, _shiftValue As Integer
#End Region

#Region "  VarDefined WX  "
    Private _nameLeft As String, _nameRight As String, _unitText As String, _suffixText As String
    Private _sigma As Double, _meanShift As Double, _sqrtValue As Double, _varianceValue As Double
    Private _skewValue As Double, _kurtosisValue As Double
    Private _ucl As Double, _lcl As Double, _medianRatio As Double, _rangeValue As Double
    Private _spanValue As Double, _biasValue As Double
    Private _lengthValue As Integer, _digitCount As Integer
#End Region

#Region "  VarDefined SPLOT  "
    ''' <summary>
    ''' A field typed Object accepts a value of any type, and a value type stored in it is boxed, so
    ''' reading it back as a specific type needs a conversion.
    ''' </summary>
    Private SelectedItem As Object, DefaultValue As Object
    Private TagValue As Object, ExtraData As Object
    Private _sortedValues As Double(), _meanStats As GroupSequentialModule.MeanType
    Private _rankArray As Integer(), _labelArray As String()
    Private _heData As Reporting2.HeType
    Private _intBuffer As Integer(), _scatterInput As Reporting2.ScatPlotInType
    Private _scatterInputAlt As Reporting2.ScatPlotInType
    Private _meanCopy As GroupSequentialModule.MeanType
    Private _meanCopyAlt As GroupSequentialModule.MeanType
    Private _ratioArray As Double(), _upperArray As Double()
    Private _momentsArray As Double()
    Private _normTestA As NormalityTests.NormTestType
    Private _normTestB As NormalityTests.NormTestType
    Private _normTestC As NormalityTests.NormTestType
    Private _headerArray As String(), _notesArray As String()
    Private _t2Data As TslsDefinitions.T2Type
    Private _ruler As Reporting2.RulerType
    ''' <summary>
    ''' Array fields such as _rulers and _sectionLists start as Nothing and must be given a size
    ''' with ReDim or New before any element is indexed; indexing them first raises a
    ''' NullReferenceException.
    ''' </summary>
    Private _rulers As Reporting2.RulerType()
    Private _sectionLists As Reporting2.SectionListType()
    Private _scatterPlots As LegendStructures.ScatterPlotType()
    Private _scatterMaker As Reporting2.ScatPlotMakeType
    Private _weightArray As Double(), _expectedArray As Double(), _momentArray As Double()
    Private _chartArray As PlotStructures.AlphaResult()
    Private _chartInfo As Reporting2.AxisInfo
    Private _limitInfo As GroupSequentialModule.IntervalStats
    Private _panelObjects As Reporting2.PanelObjType()
    Private _objectValue5 As Object, _objectValue6 As Object
    Private _objectValue7 As Object, _objectValue8 As Object, _objectValue9 As Object
    Private _objectValue10 As Object, _objectValue11 As Object
    Private _objectValue12 As Object, _objectValue13 As Object, _objectValue14 As Object
    Private _objectValue15 As Object, _objectValue16 As Object, _objectValue17 As Object
    Private _objectValue18 As Object, _objectValue19 As Object, _objectValue20 As Object
    Private _valueInfo1 As Values.ValueType
    Private _valueInfo2 As Values.ValueType
    Private _valueInfo3 As Values.ValueType
    Private _valueInfo4 As Values.ValueType
    Private ColumnItem As Object, _objectValue22 As Object, _objectValue23 As Object
    Private _objectValue24 As Object, _objectValue25 As Object, _objectValue26 As Object
    Private _objectValue27 As Object, _objectValue28 As Object
    Private _objectArray1 As Object(), _panelLabels As String()
    Private _wilcoxonData As Distributions.WilcoxonType
    Private _plotArray As Double(), _objectArray2 As Object()
    Private _doubleBuffer As Double(), _objectArray3 As Object()
    Private _objectValue29 As Object
    Private _intArray1 As Integer(), _intArray2 As Integer()
#End Region

#Region "  VarDefined Shared NC  "
    ''' <summary>
    ''' _panelForm is declared without the Shared keyword, so each ControlChartReport instance keeps
    ''' its own form reference, which is Nothing until assigned.
    ''' </summary>
    Private _panelForm As ZENDEZO.PanelFrm
#End Region

#Region "  VarDefined ST  "
    Private _sheetName As String
    Private _flagCount1 As Integer, _flagCount2 As Integer, _flagCount3 As Integer
    Private _flagCount4 As Integer, _panelIndexA As Integer
    Private _panelIndexB As Integer, _limitValue1 As Double, _limitValue2 As Double
    ''' <summary>
    ''' _isLogScale starts as False, and each Double limit field starts at 0.0.
    ''' </summary>
    Private _limitValue3 As Double, _isLogScale As Boolean
#End Region

    ''' <summary>
    ''' The constructor assigns nothing, so a new instance holds only the default values above.
    ''' Although it is Public, the Friend class limits its callers to the same assembly.
    ''' </summary>
    Public Sub New()
    End Sub
End Class
End Namespace
