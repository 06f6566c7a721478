' Declares the private per-instance working state of a sealed class: scalar fields for scaled
' ratios and limits, a critical value, loop indices, counters, flags and format strings, plus
' arrays for row times, weights, interval bounds, stress levels, a design matrix, factor sets, and
' plot and report structures. No field is initialized here, so each holds its type's default until
' assigned.
Namespace Reporting
Partial Friend NotInheritable Class LifeDataAnalyzer

    ''' <summary>
    ''' Dim at class level makes each field Private; numeric fields start at zero and String fields
    ''' at Nothing.
    ''' </summary>
    Dim _scaledRatio As Double
    Dim _scaledStdErr As Double
    Dim _inverseScale As Double
    Dim _upperScaledLimit As Double
    Dim _lowerScaledLimit As Double
    Dim _zCritical As Double
    Dim _cdfValue As Double
    Dim _innerIndex As Integer
    Dim _linearPredictor As Double
    Dim _labelText As String
    Dim _auxLabel As String
    Dim _fittedValue As Double
    Dim _coefIndex As Integer
    Dim _linearSum As Double
    Dim _xCurrent As Double
    Dim _xStep As Double
    Dim _plottedCount As Integer
    Dim _unusedNote As String
    Dim _unusedTitle As String
    Dim _unusedCaption As String
    Dim _extraPointCount As Integer
    Dim _predictorIndex As Integer
    Dim _caseWeight As Double
    Dim _intervalValue As Double
    Dim _zeroReplacement As Double
    Dim _timeValue As Double
    Dim _statusText As String
    ''' <summary>
    ''' These flags are Integer rather than Boolean, so they start at 0 and any test on them
    ''' compares numbers.
    ''' </summary>
    Dim _hasMissingFlag As Integer
    Dim _skipRowFlag As Integer
    Dim _rowsInGroup As Integer
    Dim _rowIndex As Integer
    Dim _validRowCount As Integer
    Dim _runningTotal As Double
    Dim _unusedCounterA As Integer
    Dim _validCount As Integer
    Dim _lifeTableRowIndex As Integer
    Dim _plotRowIndex As Integer
    Dim _valueColumnCount As Integer
    Dim _weightVarIndex As Integer
    Dim _unusedIndexA As Integer
    Dim _unusedIndexB As Integer
    Dim _unusedIndexC As Integer
    Dim _statusVarIndex As Integer
    Dim _unusedIndexD As Integer
    Dim _lastParamIndex As Integer
    Dim _predictorCount As Integer
    Dim _interceptFlag As Integer
    Dim _errorMessage As String
    Dim _groupVarIndex As Integer
    Dim _zeroFlag As Integer
    Dim _dataSetName As String
    Dim _variableLabelFlag As Integer
    Dim _unusedIndexE As Integer
    Dim _unusedIndexF As Integer
    Dim _unusedIndexG As Integer
    Dim _unusedIndexH As Integer
    Dim _unusedIndexI As Integer
    Dim _unusedIndexJ As Integer
    Dim _unusedIndexK As Integer
    Dim _unusedFormatA As String
    Dim _numberFormat As String
    Dim _probabilityFormat As String
    Dim _varIndex As Integer
    Dim _rowCount As Integer
    Dim _regressionResults As AnalysisModels.CensorRegType
    Dim _scatPlotInput As Reporting2.ScatPlotInType
    ''' <summary>
    ''' This array is declared without bounds, so it is Nothing until ReDim or an assignment gives
    ''' it elements; indexing it earlier throws NullReferenceException.
    ''' </summary>
    Dim _scatterPlotItems() As LegendStructures.ScatterPlotType
    Dim _reportDocument As Reporting2.HeType
    ''' <summary>
    ''' An upper bound of 1 gives two elements, indices 0 and 1, allocated when the instance is
    ''' created.
    ''' </summary>
    Dim _sectionLists(1) As Reporting2.SectionListType
    Dim _variableSpecs() As Values.ValueType
    Dim _censorSpecs() As Values.ValueType
    Dim _rowInfos() As AnalysisModels.CensorObservation
    Dim _rowWeights() As Double

    ''' <summary>
    ''' The matrix is two-dimensional and unsized; ReDim must set both bounds before any element is
    ''' read or written.
    ''' </summary>
    Dim _designMatrix(,) As Double
    Dim _matrixPrinter As MatrixPrintHelpers.MatPrintType
    Dim _rowTimes() As Double
    Dim _rowIntervalUpper() As Double
    Dim _rowStressLevels() As Double
    Dim _scatPlotMaker As Reporting2.ScatPlotMakeType
    Dim _scatPlotMakerAlt As Reporting2.ScatPlotMakeType
    ''' <summary>
    ''' An upper bound of 10 yields eleven elements, 0 through 10.
    ''' </summary>
    Dim _rulers(10) As Reporting2.RulerType
    Dim _cachedValues() As Object
    Dim _cachedRowValues() As Object
    Dim _messageTable() As String
    Dim _linePlotItems() As ChartParameterTypes.GroupStatistics
    Dim _linePlotParms As ChartParameterTypes.LinePlotParmsType
    Dim _auxRecord As AnalysisModels.WeibullState
    Dim _headerLabels() As String
    Dim _rowValues() As Object
    Dim _reportRowValues() As Object
    Dim _factorSetA() As Factors.FactorType
    Dim _secondaryFactors() As Factors.FactorType
    Dim _factorSetC() As Factors.FactorType
    Dim _plotTitles() As String
    Dim _tableTitles() As String
    Dim _variableNames() As String
    Dim _groupIndices() As Integer
    Dim _unusedValues() As Double
    Dim _panelObjects() As Reporting2.PanelObjType
    Dim _panelForm As ZENDEZO.PanelFrm
    Dim _unusedDoubles() As Double
    Dim _unusedStrings() As String
    Dim _unusedDoubleList() As Double
    Dim _unusedIntList() As Integer
    ''' <summary>
    ''' Like the other unsized arrays here, this one is Nothing until allocated, so reading its
    ''' Length must first test for Nothing.
    ''' </summary>
    Dim _averageValues() As Double
    Dim _unusedLabels() As String
    ''' <summary>
    ''' Both panel indices start at 0, which is also a valid array index.
    ''' </summary>
    Dim _panelIndexA As Integer
    Dim _panelIndexB As Integer

End Class
End Namespace
