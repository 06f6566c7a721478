' Declares the private state of a Friend, NotInheritable partial class as fields only: scalar
' counts, limits, margins, offsets and labels, plus arrays of values, factors, layout records and
' strings. Nothing here sets a value, so each Integer and Double starts at zero, each Boolean at
' False, and each String and unsized array at Nothing until code of the class assigns or ReDims
' it. The Imports lets Math members such as Sqrt, Abs or Round be called without the Math prefix.
Imports System.Math

Namespace Reporting
Partial Friend NotInheritable Class XbarChartBuilder3
	
	''' <summary>
	''' These scalars have no initialisers, so any code that divides by one of these counts, or by a
	''' spread such as _stdDeviation or _zoomFactor, gets zero until the field is set.
	''' </summary>
	Private _rowCount As Integer
	Private _columnCount As Integer
	Private _sampleSize As Integer
	Private _groupCount As Integer
	Private _meanValue As Double
	Private _stdDeviation As Double
	Private _upperLimit As Double
	Private _lowerLimit As Double
	Private _centerLine As Double
	Private _minimumValue As Double
	Private _maximumValue As Double
	Private _chartWidth As Integer
	Private _chartHeight As Integer
	Private _titleText As String
	Private _xAxisLabel As String
	Private _pageIndex As Integer
	Private _yAxisLabel As String
	Private _decimalPlaces As Integer
	Private _xOffset As Double
	Private _yOffset As Double
	Private _zoomFactor As Double
	Private _marginLeft As Double
	Private _sectionIndex As Integer
	Private _marginTop As Double
	Private _marginRight As Double
	Private _marginBottom As Double
	Private _selectedRow As Integer
	Private _tickSpacing As Double
	Private _tickOffset As Double
	Private _lineStyle As Integer
	Private _barWidth As Double
	Private _barSpacing As Double
	Private _scaleMin As Double
	Private _limitColumn As Integer
	Private _scaleMax As Double
	Private _footerText As String
	Private _reportPage As Integer
	Private _sizeValue As Double
	Private _countValue As Double
	Private _missingCount As Integer
	Private _currentRow As Integer
	Private _leftPadding As Double
	Private _rightPadding As Double
	Private _topPadding As Double
	Private _bottomPadding As Double
	Private _labelAngle As Double
	Private _labelOffset As Double
	Private _colorIndex As Integer
	Private _fontSize As Integer
	Private _legendPosition As Integer
	Private _dataSource As Integer
	Private _missingRowsSetting As Integer
	Private _rulerCount As Integer
	Private _gridLines As Integer
	Private _lastVarSlot As Integer
	Private _seriesCount As Integer
	Private _outlierCount As Integer
	Private _sortOrder As Integer
	Private _filterMode As Integer
	Private _labelVarCount As Integer
	Private _countVar As Integer
	''' <summary>
	''' Starts as Nothing, not an empty string, so a test with = "" and a test with Is Nothing
	''' differ until it is assigned.
	''' </summary>
	Private _formError As String
	Private _sizeVar As Integer
	Private _dataRowCount As Integer
	Private _labelLastRow As Integer
	Private _scaleMode As Integer
	Private _xMinimum As Double
	Private _xMaximum As Double
	Private _lineCount As Integer
	Private _addPoints As Integer
	Private _gapCount As Integer
	Private _tickCount As Integer
	Private _fieldCount As Integer
	Private _thresholdValue As Double
	
	''' <summary>
	''' These record-typed fields hold their type's default value, and the arrays declared without
	''' bounds are Nothing until the class ReDims them.
	''' </summary>
	Private _plotInput As Reporting2.ScatPlotInType
	Private _headerInfo As Reporting2.HeType
	Private _varInfo As AppEnums.VarInfoType
	''' <summary>
	''' The bound in parentheses is the upper index, so this array exists from construction with two
	''' elements, indices 0 and 1.
	''' </summary>
	Private _sectionItems(1) As Reporting2.SectionListType
	Private _valueItems() As Values.ValueType
	Private _valueBuffer() As Values.ValueType
	Private _plotBuilder As Reporting2.ScatPlotMakeType
	Private _scatterPlots() As LegendStructures.ScatterPlotType
	''' <summary>
	''' Upper bound 8 gives nine elements, indices 0 to 8, ready without a ReDim.
	''' </summary>
	Private _rulers(8) As Reporting2.RulerType
	Private _objectCache() As Object
	Private _objectBuffer() As Object
	Private _noteTexts() As String
	''' <summary>
	''' The rank is fixed at two, so a ReDim here must give two bounds, and ReDim Preserve can
	''' resize only the second dimension.
	''' </summary>
	Private _objectGrid(,) As Object
	Private _indexList() As Integer
	Private _breakParams As Reporting2.BreakParmType
	Private _tagItems() As Object
	Private _tagBuffer() As Object
	Private _points() As ChartParameterTypes.Xbartype
	Private _labelNames() As String
	Private _labelTexts2() As String
	Private _orderIndices() As Integer
	Private _parms As ChartParameterTypes.QCXbarParmsType
	Private _dataValues() As Double
	Private _dataSeries() As Double
	Private _residualValues() As Double
	Private _controlValues() As Double
	Private _groupSizes() As Integer
	''' <summary>
	''' Upper bound 9 gives ten Double elements, indices 0 to 9, each starting at 0.0.
	''' </summary>
	Private _subgroupMeans(9) As Double
	Private _factorsA() As Factors.FactorType
	Private _factorsB() As Factors.FactorType
	Private _columnHeaders() As String
	Private _labelTexts() As String
	Private _sheetNames() As String
	Private _levelCounts() As Integer
	Private _panelObjects() As Reporting2.PanelObjType
	''' <summary>
	''' A reference to a form object, Nothing until one is assigned, so members must not be reached
	''' through it before then.
	''' </summary>
	Private _panel As ZENDEZO.PanelFrm
	''' <summary>
	''' Two-dimensional like _objectGrid, with the same ReDim Preserve limit on the first dimension.
	''' </summary>
	Private _gridValues(,) As Double
	Private _weights() As Double
	Private _offsetIndices() As Integer
	Private _lengthIndices() As Integer
	Private _activeIndex As Integer
	Private _fileName As String
	Private _fileNames() As String
	Private _loadStatus As Integer
	Private _errorCode As Integer
	Private _isDirty As Boolean
	Private _stageLastRow As Integer
	Private _userNote As String
	
	''' <summary>
	''' The keep and remove factor arrays for one-variable and multi-variable cases each sit beside
	''' an Integer count and last-row field declared below, all starting at zero.
	''' </summary>
	Private _keepOneVarFactors() As Factors.FactorType
	Private _removeOneVarFactors() As Factors.FactorType
	Private _factorsE() As Factors.FactorType
	Private _factorsF() As Factors.FactorType
	Private _keepMultVarFactors() As Factors.FactorType
	Private _removeMultVarFactors() As Factors.FactorType
	Private _factorsI() As Factors.FactorType
	Private _factorsJ() As Factors.FactorType
	Private _keepOneLastRow As Integer
	Private _removeOneLastRow As Integer
	Private _colStart As Integer
	Private _colEnd As Integer
	Private _keepMultLastRow As Integer
	Private _removeMultLastRow As Integer
	Private _binCount As Integer
	Private _binIndex As Integer
	Private _keepOneVarCount As Integer
	Private _removeOneVarCount As Integer
	Private _labelIndex As Integer
	Private _cellIndex As Integer
	Private _keepMultVarCount As Integer
	Private _removeMultVarCount As Integer
	Private _columnOffset As Integer
	Private _pageCount As Integer
	''' <summary>
	''' This factor array pairs with _stageVarCount and _stageLastRow, and _pointLabelVarFactors
	''' pairs with its own count and last-row fields.
	''' </summary>
	Private _stageVarFactors() As Factors.FactorType
	Private _stageVarCount As Integer
	Private _markerValues() As Double
	Private _passCount As Integer
	Private _panelFixedMeanInt As Integer
	Private _pointLabelVarFactors() As Factors.FactorType
	Private _pointLabelVarCount As Integer
	Private _pointLabelLastRow As Integer
	Private _exportNames() As String
	Private _exportPaths() As String
	Private _sortKey As Integer
	''' <summary>
	''' Starts False, so a row counts as included only after the class sets this field.
	''' </summary>
	Private _includeRow As Boolean
	Private _coefficients() As Double
	''' <summary>
	''' Object elements can hold any value, boxed if it is a value type, and the array is Nothing
	''' until sized.
	''' </summary>
	Private _savedStates() As Object
	Private _labelVarSlot As Integer
	Private _pointLabelVarSlot As Integer
	Private _firstRow As Integer
	''' <summary>
	''' Integer, so it starts at 0, the lowest index of any array that has not been given a
	''' different lower bound.
	''' </summary>
	Private _frameIndex As Integer
End Class
End Namespace
