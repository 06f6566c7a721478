' Declares only the instance fields of one part of a partial Friend class that cannot be
' inherited: scalars, strings, object references, and one- and two-dimensional arrays. Because the
' class is partial, every other part of it shares these same private fields, so a value that a
' method in one part writes is what a method in another part reads. Only six arrays are created at
' declaration, each with a fixed upper bound. Every other array and object field stays Nothing,
' and every scalar stays zero or False, until some code assigns it. No field is Shared, so each
' instance keeps its own copy of all of them.
Namespace Reporting
Partial Friend NotInheritable Class ChartLayoutState

#Region "Variable Declaration"
    ''' <summary>
    ''' Every field here starts at its type's default until assigned: numeric fields at 0, Boolean
    ''' fields at False, and String, array and object fields at Nothing.
    ''' </summary>
    Private _minXValue As Double
    Private _maxXValue As Double
    ''' <summary>
    ''' Whether this field holds a copy or a reference depends on whether Reporting2.BreakParmType
    ''' is a structure or a class; if it is a structure, assigning it or passing it ByVal copies all
    ''' of its members.
    ''' </summary>
    Private _breakParameters As Reporting2.BreakParmType
    Private _breakCount As Integer
    Private _minYValue As Double
    Private _maxYValue As Double
    Private _currentCenter As Double
    Private _unbiasCorrection As Double
    Private _combinedCenterSpread As Double
    Private _plotHeight As Integer
    Private _centerLine As Double
    ''' <summary>
    ''' Integer and Double fields sit side by side in this group. Arithmetic that mixes them widens
    ''' to Double. Storing a Double result back into an Integer field through CInt or an implicit
    ''' conversion rounds ties to the nearest even integer, so 2.5 becomes 2 and 3.5 becomes 4.
    ''' </summary>
    Private _marginTop As Integer
    Private _marginRight As Double
    Private _marginBottom As Double
    Private _titleFontSize As Double
    Private _labelFontSize As Double
    Private _tickLength As Double
    Private _categoryLabels As String()
    Private _categoryCount As Integer
    Private _seriesCount As Integer
    Private _barWidth As Double
    Private _barSpacing As Double
    Private _groupSpacing As Double
    Private _valueOffset As Double
    Private _chartTitle As String
    Private _xAxisTitleY As Double
    Private _yAxisTitleX As Double
    Private _legendX As Double
    Private _legendY As Double
    Private _legendWidth As Double
    Private _legendHeight As Double
    ''' <summary>
    ''' In Visual Basic the number in parentheses is the upper bound, not the length, so this array
    ''' has 26 slots indexed 0 through 25. Writing index 26 throws IndexOutOfRangeException.
    ''' </summary>
    Private _seriesValues As Double() = New Double(25) {}
    Private _dataMin As Double
    Private _baseMean As Double
    ''' <summary>
    ''' Double fields like this one read 0.0 until set. Dividing a nonzero Double by 0.0 gives
    ''' positive or negative Infinity, and 0.0 / 0.0 gives NaN, with no exception either way, so an
    ''' unset divisor passes silently into later results.
    ''' </summary>
    Private _dataRange As Double
    Private _dataMean As Double
    ''' <summary>
    ''' This has the same upper bound of 25 as _seriesValues. An index valid for one is valid for
    ''' the other as long as neither array is reassigned or resized.
    ''' </summary>
    Private _meanFactors As Double() = New Double(25) {}
    Private _d3Value As Double
    Private _confidenceLevel As Double
    Private _d3Factor As Double
    Private _effectSize As Double
    Private _alphaLevel As Double
    ''' <summary>
    ''' This is the only field in the block without a leading underscore. Visual Basic names are
    ''' case-insensitive, so a local variable or parameter named valuePrecision in any method of
    ''' this class hides this field within that method.
    ''' </summary>
    Private ValuePrecision As Integer
    Private _columnCount As Integer
    ''' <summary>
    ''' Arrays declared without a size, like this one, stay Nothing until assigned. Reading Length
    ''' or indexing them first throws NullReferenceException, so any reader must allow for that or
    ''' run after allocation.
    ''' </summary>
    Private _rowIndices As Integer()
    Private _thresholdValue As Double
    Private _columnIndices As Integer()
    Private _groupIndices As Integer()
    Private _lowerBound As Double
    Private _combinedSigma As Double
    Private _f1Value As Double
    Private _f1Spread As Double
    Private _offsetY As Double
    Private _rotationAngle As Double
    Private _lowerOffset As Double
    Private _firstRow As Integer
    Private _decimalPlaces As Integer
    Private _errorMessage As String
    Private _panel As ZENDEZO.PanelFrm
    Private _heSettings As Reporting2.HeType
    Private _pageNumber As Integer
    Private _pageWidth As Integer
    Private _pageHeight As Integer
    Private _pageMargin As Integer
    Private _rulerPositions As Double()
    Private _rulerValues As Double()
    Private _tickPositions As Double()
    Private _scatterInput As Reporting2.ScatPlotInType
    Private _pointColorIndices As Integer()
    Private _pointSize As Integer
    Private _pointShape As Integer
    Private _lineWidth As Integer
    Private _lineStyle As Integer
    Private _gridLineCount As Integer
    Private _tickCount As Integer
    Private _axisStartValue As Double
    Private _axisEndValue As Double
    ''' <summary>
    ''' These fourteen arrays share one element type but are independent fields. Arrays are
    ''' reference types, so assigning one of these fields from another makes both point at the same
    ''' array, and a later write through either shows in both; a separate shallow copy needs
    ''' Array.Clone or Array.Copy.
    ''' </summary>
    Private _labelVarFactors As Factors.FactorType()
    Private _respVarFactors As Factors.FactorType()
    Private _subgroupVarFactors As Factors.FactorType()
    Private _pointLabelVarFactors As Factors.FactorType()
    Private _stageVarFactors As Factors.FactorType()
    Private _factorsFixed As Factors.FactorType()
    Private _keepOneVarFactors As Factors.FactorType()
    Private _removeOneVarFactors As Factors.FactorType()
    Private _factorsTotal As Factors.FactorType()
    Private _factorsSource As Factors.FactorType()
    Private _keepMultVarFactors As Factors.FactorType()
    Private _removeMultVarFactors As Factors.FactorType()
    Private _factorsWeight As Factors.FactorType()
    Private _factorsAlias As Factors.FactorType()
    Private _meanSquare As Double
    Private _sumSquares As Double
    ''' <summary>
    ''' The / operator yields a Double even when both operands are Integer, so 7 / 2 gives 3.5,
    ''' while the \ operator truncates to 3. Mixing this Integer with the Double fields beside it
    ''' follows the same rules.
    ''' </summary>
    Private _degreesOfFreedom As Integer
    Private _observedValues As Double()
    Private _expectedValues As Double()
    Private _sampleIndex As Integer
    ''' <summary>
    ''' Integer arithmetic in Visual Basic is overflow-checked by default, so pushing a counter like
    ''' this past 2147483647 throws OverflowException rather than wrapping to a negative value.
    ''' </summary>
    Private _iterationCount As Integer
    Private _maxIterations As Integer
    Private _stepCount As Integer
    Private _dataSourceName As String
    Private _sortOrder As Integer()
    Private _rankOrder As Integer()
    Private _tableRowCount As Integer
    Private _tableColumnCount As Integer
    Private _headerRowIndex As Integer
    Private _footerRowIndex As Integer
    Private _residualValue As Double
    Private _printCopies As Integer
    Private _matrixPrintSettings As MatrixPrintHelpers.MatPrintType
    Private _printWidth As Integer
    ''' <summary>
    ''' This field and the other LastRow integers below it default to 0, which cannot be told apart
    ''' from a row number of 0 that was assigned on purpose; code that needs to know whether one was
    ''' ever set has to track that separately.
    ''' </summary>
    Private _respLastRow As Integer
    Private _subgroupLastRow As Integer
    Private _pointLabelLastRow As Integer
    Private _stageLastRow As Integer
    Private _printEndColumn As Integer
    ''' <summary>
    ''' Once a String array like this one is created with a size, each of its elements starts as
    ''' Nothing until written, so string members called on an unwritten element throw
    ''' NullReferenceException.
    ''' </summary>
    Private _columnHeaders As String()
    Private _headerLineCount As Integer
    Private _footerText As String
    Private _baselineValue As Double
    Private _cutoffValue As Double
    Private _keepOneLastRow As Integer
    Private _removeOneLastRow As Integer
    Private _legendRows As Integer
    Private _fontWeight As Integer
    Private _keepMultLastRow As Integer
    Private _removeMultLastRow As Integer
    Private _colorPaletteIndex As Integer
    Private _colorCount As Integer
    Private _hueStep As Integer
    Private _brightnessLevel As Integer
    Private _gridValues As Double()
    Private _cursorIndex As Integer
    Private _chartCount As Integer
    Private _labelVarCount As Integer
    Private _barCount As Integer
    Private _barIndex As Integer
    Private _axisDivisions As Integer
    Private _minorTickCount As Integer
    Private _majorTickCount As Integer
    Private _tickIndex As Integer
    Private _respVarCount As Integer
    Private _subgroupVarCount As Integer
    Private _pointLabelVarCount As Integer
    Private _stageVarCount As Integer
    Private _sectionIndex As Integer
    Private _keepOneVarCount As Integer
    Private _removeOneVarCount As Integer
    Private _rulerCount As Integer
    Private _panelIndex As Integer
    Private _keepMultVarCount As Integer
    Private _removeMultVarCount As Integer
    Private _objectCount As Integer
    Private _variableIndex As Integer
    Private _includeRow As Boolean
    ''' <summary>
    ''' This holds three entries, indexed 0 through 2.
    ''' </summary>
    Private _cursorIndices As Integer() = New Integer(2) {}
    Private _selectedIndex As Integer
    Private _selectedCount As Integer
    Private _selectedRows As Integer()
    Private _selectedColumns As Integer()
    Private _activeIndex As Integer
    Private _panelObjects As Reporting2.PanelObjType()
    Private _subgroups As ChartParameterTypes.Xbartype()
    Private _pointLabels As String()
    Private _labelTexts As String()
    ''' <summary>
    ''' Value types stored in an Object array like this one are boxed, so reading one back as a
    ''' number needs a conversion such as CDbl, and an explicit one under Option Strict On. An
    ''' element never written is Nothing, and CDbl(Nothing) gives 0.
    ''' </summary>
    Private _cellValues As Object()
    Private _cellOrder As Integer()
    Private _scatterMinX As Double
    Private _scatterMaxX As Double
    Private _lowerLimit As Double
    Private _pointOrder As Integer()
    Private _scatterMinY As Double
    Private _scatterMaxY As Double
    Private _scatterMeanY As Double
    Private _scatterStdY As Double
    Private _xbarParams As ChartParameterTypes.QCXbarParmsType
    Private _qcSampleSize As Integer
    ''' <summary>
    ''' Despite the similar name, this field is a Boolean while _firstRow is an Integer; they are
    ''' separate storage, and setting one leaves the other unchanged.
    ''' </summary>
    Private _firstRow2 As Boolean
    ''' <summary>
    ''' This two-dimensional grid is Nothing until allocated. After allocation, GetUpperBound(0)
    ''' gives the last row index and GetUpperBound(1) the last column index.
    ''' </summary>
    Private _cellGrid As Object(,)
    Private _isSelectedFlags As Boolean()
    Private _rowOffset As Integer
    Private _leftOffset As Double
    Private _topOffset As Double
    Private _maxUpper As Double
    Private _bottomOffset As Double
    Private _zeroIndex As Integer
    Private _rawValues As Double()
    ''' <summary>
    ''' For two-dimensional arrays like this one, ReDim Preserve can change only the upper bound of
    ''' the last dimension; trying to resize the first dimension with Preserve fails at run time, so
    ''' growing the row count needs a new array and a copy.
    ''' </summary>
    Private _centerMatrix As Double(,)
    Private _correlationMatrix As Double(,)
    Private _correlationValue As Double
    Private _residualMatrix As Double(,)
    Private _rangeMinimum As Double
    Private _rangeMaximum As Double
    Private _roundingDigits As Integer
    Private _intercept As Double
    Private _slopeIndex As Integer
    Private _slope As Double
    Private _modelTermCount As Integer
    Private _currentRowLabel As String
    Private _chartTitle2 As String
    Private _titleOffset As Double
    Private _messages As String()
    ''' <summary>
    ''' This holds sixteen rulers, indexed 0 through 15. Growing it needs ReDim Preserve to keep
    ''' existing entries, because a plain ReDim replaces them with defaults.
    ''' </summary>
    Private _rulers As Reporting2.RulerType() = New Reporting2.RulerType(15) {}
    Private _minRulerCount As Integer
    Private _maxRulerCount As Integer
    Private _rulerSpacing As Double
    Private _rulerLengths As Double()
    Private _altCenterMatrix As Double(,)
    Private _interpolationStep As Double
    Private _interpolationOffset As Double
    Private _smoothedMatrix As Double(,)
    Private _smoothingFactor As Double
    Private _transformedMatrix As Double(,)
    Private _transformScale As Double
    Private _transformOffset As Double
    Private _logScale As Double
    Private _logBase As Double
    Private _sectionIndex2 As Integer
    ''' <summary>
    ''' This holds exactly two entries, indexed 0 and 1.
    ''' </summary>
    Private _sectionLists As Reporting2.SectionListType() = New Reporting2.SectionListType(1) {}
    Private _chartIndex As Integer
    Private _emitRowNotes As Integer
    Private _emitSecondNotes As Integer
    Private _pointMatrix As Double(,)
    Private _lowerMatrix As Double(,)
    Private _upperMatrix As Double(,)
    Private _outlierThreshold As Double
    Private _scatterPlots As LegendStructures.ScatterPlotType()
    Private _scatterTitle As String
    Private _scatterPlotMaker As Reporting2.ScatPlotMakeType
    Private _scatterScale As Double
    Private _xCoordinates As Double()
    Private _yCoordinates As Double()
    Private _zCoordinates As Double()
    Private _weightValues As Double()
    Private _clusterIndices As Integer()
    Private _clusterCenterX As Double
    Private _clusterCenterY As Double
    Private _clusterCount As Integer
    Private _clusterRadius As Double
    Private _distanceThreshold As Double
    Private _distanceScale As Double
    Private _distanceOffset As Double
    Private _distanceTotal As Double
    Private _distanceSeries As Double()
    Private _minDistance As Double
    Private _maxDistance As Double
    Private _meanDistance As Double
    Private _distanceIndex As Integer
    Private _distanceSum As Double
    Private _distanceSquared As Double
    Private _distanceRatio As Double
    Private _stratumIndices As Integer()
    Private _stratumWeight As Double
    Private _stratumCount As Integer
    Private _stratumMean As Double
    Private _stratumIndex As Integer
    Private _factorsStratum As Factors.FactorType()
    Private _variableInfo As AppEnums.VarInfoType
    Private _valueEntries As Values.ValueType()
    ''' <summary>
    ''' The Values qualifier keeps this element type distinct from System.ValueType, which the bare
    ''' name ValueType would otherwise resolve to wherever System is imported.
    ''' </summary>
    Private _valueLabels As Values.ValueType()
    Private _labels As String()
    Private _rowNotes As String()
    Private _valueMin As Double
    Private _valueMax As Double
    Private _valueScale As Double
    Private _valueOffsetX As Double
    Private _valueOffsetY As Double
    Private _valueRatio As Double
    Private _valueMatrix As Double(,)
    Private _meanTable As Double(,)
    Private _valueTransformMatrix As Double(,)
    Private _valueCount As Integer
    Private _valueSeries As Double()
    Private _valueTotal As Double
    Private _valueObjects As Object()
    Private _valueIndex As Integer
    Private _valueSum As Double
    Private _valueSquared As Double
    Private _valueProduct As Double
    Private _valueRate As Double
    Private _valueRecords As Object()
    Private _valueTags As Object()
    Private _valueWeights As Double()
    Private _valueBounds As Double()
    Private _labelNames As String()
    Private _labelValues As String()
    Private _reportTitle As String
    Private _reportScale As Double
    Private _reportRecords As Object()
    Private _reportRatio As Double
    Private _reportOffset As Double
    Private _reportSeries As Double()
    Private _reportWeights As Double()
    Private _reportTotal As Double
    ''' <summary>
    ''' This holds ten values, indexed 0 through 9. Code that loops to a fixed count must stay
    ''' within that bound unless the array is resized first.
    ''' </summary>
    Private _reportValues As Double() = New Double(9) {}
    Private _reportMean As Double
    Private _reportStd As Double
    Private _reportVariance As Double
    ''' <summary>
    ''' Like _sectionIndex2 and _chartTitle2, this field is separate from the similarly named field
    ''' without the 2; nothing in these declarations ties their values together, so each must be
    ''' assigned on its own.
    ''' </summary>
    Private _objectCount2 As Integer
    Private _panelTitle As String
    Private _reportRowCount As Integer
    Private _reportColumnCount As Integer
#End Region

End Class
End Namespace
