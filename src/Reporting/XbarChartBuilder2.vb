' Declares the private state of a sealed, assembly-internal class: scalar counts, axis bounds,
' plot styling, summary statistics and text labels, followed by arrays of values, factors, labels,
' limits and indexes. None of the fields has an initializer, so each starts at its Visual Basic
' default: zero for numeric fields, False for Booleans, and Nothing for strings, object references
' and the arrays declared with empty parentheses.
Namespace Reporting
Partial Friend NotInheritable Class XbarChartBuilder2
    ''' <summary>
    ''' A Dim at class level is Private, so these counters can be read and written only inside this
    ''' class, and each Integer starts at zero.
    ''' </summary>
    Dim _sampleCount As Integer
    Dim _groupCount As Integer
    Dim _rowCount As Integer
    Dim _columnCount As Integer
    ''' <summary>
    ''' The four axis bounds all start at 0.0, and nothing in their declarations keeps a minimum
    ''' below its maximum.
    ''' </summary>
    Dim _minX As Double
    Dim _maxX As Double
    Dim _minY As Double
    Dim _maxY As Double
    Dim _stepX As Double
    Dim _stepY As Double
    Dim _plotScale As Double
    Dim _pointSize As Integer
    Dim _lineWidth As Integer
    ''' <summary>
    ''' String fields such as this one start as Nothing, so reading a member like Length on them
    ''' before assignment raises a NullReferenceException.
    ''' </summary>
    Dim _plotTitle As String
    Dim _xAxisLabel As String
    Dim _fontSize As Integer
    Dim _yAxisLabel As String
    Dim _markerStyle As Integer
    Dim _lowerLimit As Double
    Dim _upperLimit As Double
    Dim _meanValue As Double
    Dim _sigmaValue As Double
    Dim _sectionIndex As Integer
    Dim _xOffset As Double
    Dim _yOffset As Double
    Dim _zoomFactor As Double
    Dim _pageIndex As Integer
    Dim _rangeStart As Double
    Dim _rangeEnd As Double
    Dim _decimalPlaces As Integer
    Dim _tickSpacing As Double
    Dim _gridSpacing As Double
    Dim _baselineValue As Double
    Dim _gridDivisions As Integer
    Dim _thresholdValue As Double
    Dim _labelText As String
    Dim _selectedRow As Integer
    Dim _sizeValue As Double
    Dim _countValue As Double
    Dim _missingCount As Integer
    Dim _currentRow As Integer
    Dim _axisMinimum As Double
    Dim _axisMaximum As Double
    Dim _dataMean As Double
    Dim _dataSigma As Double
    Dim _dataMedian As Double
    Dim _dataRange As Double
    Dim _subgroupSize As Integer
    Dim _limitCount As Integer
    Dim _cycleCount As Integer
    Dim _runLength As Integer
    ''' <summary>
    ''' Unlike its neighbours it has no leading underscore, but it is still a Private Integer that
    ''' starts at zero.
    ''' </summary>
    Dim ValuePrecision As Integer
    Dim _outlierCount As Integer
    Dim _passCount As Integer
    Dim _lastVarSlot As Integer
    Dim _labelCount As Integer
    Dim _unstableCount As Integer
    Dim _shiftCount As Integer
    Dim _trendDirection As Integer
    Dim _labelVarCount As Integer
    Dim _countVar As Integer
    Dim _errorMessage As String
    Dim _sizeVar As Integer
    Dim _dataRowCount As Integer
    Dim _labelLastRow As Integer
    Dim _levelCount As Integer
    Dim _lowerSpec As Double
    Dim _upperSpec As Double
    Dim _groupIndex As Integer
    Dim _addPoints As Integer
    Dim _responseIndex As Integer
    Dim _predictorIndex As Integer
    Dim _varianceIndex As Integer
    Dim _tolerance As Double
    Dim _scatPlotInput As Reporting2.ScatPlotInType
    Dim _heInput As Reporting2.HeType
    Dim _varInfo As AppEnums.VarInfoType
    ''' <summary>
    ''' The 1 is an upper bound, not a length, so the array is allocated at construction with two
    ''' elements, indices 0 and 1.
    ''' </summary>
    Dim _sectionLists(1) As Reporting2.SectionListType
    ''' <summary>
    ''' Empty parentheses declare only the array variable, which stays Nothing until a ReDim or an
    ''' assignment gives it elements.
    ''' </summary>
    Dim _primaryValues() As Values.ValueType
    Dim _secondaryValues() As Values.ValueType
    Dim _scatPlotMake As Reporting2.ScatPlotMakeType
    Dim _scatterPlots() As LegendStructures.ScatterPlotType
    ''' <summary>
    ''' Upper bound 8 allocates nine elements, indices 0 through 8, when the instance is created.
    ''' </summary>
    Dim _rulers(8) As Reporting2.RulerType
    Dim _primaryObjects() As Object
    Dim _secondaryObjects() As Object
    Dim _labelNames() As String
    ''' <summary>
    ''' This two-dimensional Object array is Nothing until a ReDim gives it both bounds, after which
    ''' each element is reached with two subscripts.
    ''' </summary>
    Dim _cellGrid(,) As Object
    Dim _orderIndexes() As Integer
    Dim _breakParm As Reporting2.BreakParmType
    Dim _breakValues() As Object
    Dim _breakLabels() As Object
    Dim _subgroupData() As ChartParameterTypes.Xbartype
    Dim _rowLabels() As String
    Dim _xbarUnits() As String
    Dim _xbarSizes() As Integer
    Dim _chartParams As ChartParameterTypes.QCXbarParmsType
    Dim _sampleMeans() As Double
    Dim _sampleRanges() As Double
    Dim _sampleSigmas() As Double
    Dim _controlLimitsUpper() As Double
    Dim _sampleCounts() As Integer
    ''' <summary>
    ''' Upper bound 9 allocates ten Double elements, indices 0 through 9, all 0.0 at construction.
    ''' </summary>
    Dim _calculatedValues(9) As Double
    Dim _primaryFactors() As Factors.FactorType
    Dim _secondaryFactors() As Factors.FactorType
    Dim _factorNames() As String
    Dim _labelValues() As String
    Dim _responseNames() As String
    Dim _levelCounts() As Integer
    Dim _panelObjects() As Reporting2.PanelObjType
    Dim _panelForm As ZENDEZO.PanelFrm
    Dim _matrixValues(,) As Double
    Dim _vectorValues() As Double
    Dim _rowIndexes() As Integer
    Dim _columnIndexes() As Integer
    Dim _errorCode As Integer
    Dim _statusMessage As String
    Dim _messageLines() As String
    Dim _minSampleSize As Integer
    Dim _maxSampleSize As Integer
    ''' <summary>
    ''' Starts False, as every Boolean field here does.
    ''' </summary>
    Dim _isComplete As Boolean
    Dim _stageLastRow As Integer
    Dim _reportName As String
    Dim _keepOneVarFactors() As Factors.FactorType
    Dim _removeOneVarFactors() As Factors.FactorType
    Dim _blockFactors() As Factors.FactorType
    Dim _treatmentFactors() As Factors.FactorType
    Dim _keepMultVarFactors() As Factors.FactorType
    Dim _removeMultVarFactors() As Factors.FactorType
    Dim _covariateFactors() As Factors.FactorType
    Dim _randomFactors() As Factors.FactorType
    Dim _keepOneLastRow As Integer
    Dim _removeOneLastRow As Integer
    Dim _blockCount As Integer
    Dim _treatmentCount As Integer
    Dim _keepMultLastRow As Integer
    Dim _removeMultLastRow As Integer
    Dim _covariateCount As Integer
    Dim _randomCount As Integer
    Dim _keepOneVarCount As Integer
    Dim _removeOneVarCount As Integer
    Dim _failedRuns As Integer
    Dim _skippedRuns As Integer
    Dim _keepMultVarCount As Integer
    Dim _removeMultVarCount As Integer
    Dim _infoCount As Integer
    Dim _noteCount As Integer
    Dim _stageVarFactors() As Factors.FactorType
    Dim _stageVarCount As Integer
    Dim _effectValues() As Double
    Dim _effectCount As Integer
    Dim _panelFixedMeanInt As Integer
    Dim _pointLabelVarFactors() As Factors.FactorType
    Dim _pointLabelVarCount As Integer
    Dim _pointLabelLastRow As Integer
    Dim _anovaRowNames() As String
    Dim _anovaColumnNames() As String
    Dim _anovaTableCount As Integer
    Dim _includeRow As Boolean
    ''' <summary>
    ''' The values array and the labels array below are declared separately, so their lengths are
    ''' not tied together by the declarations.
    ''' </summary>
    Dim _residualValues() As Double
    Dim _residualLabels() As Object
    Dim _labelVarSlot As Integer
    Dim _pointLabelVarSlot As Integer
    Dim _firstRow As Integer
    ''' <summary>
    ''' The last field is an Integer like the other counters and starts at zero.
    ''' </summary>
    Dim _iterationCount As Integer
End Class
End Namespace
