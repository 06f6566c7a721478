' Holds the instance state of a sealed partial class; this part declares only fields and no
' methods, and the class's other partial declarations in the assembly share these fields. Each
' field is Private and the class is NotInheritable, so only code inside the class's own partial
' declarations can read or write this state. Fields start at their language defaults: Integer and
' Double fields at zero, and String, array and object fields at Nothing. Any code in the class
' must therefore assign or ReDim a field before it relies on a non-default value.
Namespace Reporting
    Partial Friend NotInheritable Class LikelihoodCalculator2
        ''' <summary>
        ''' VB names ignore case, but _rowCount and RowCount (declared further down) are still two
        ''' separate fields, because the leading underscore makes the names differ.
        ''' </summary>
        Private _rowCount As Integer
        Private _bestTerm As Integer
        Private _minValue As Double
        Private _complement As Double
        ''' <summary>
        ''' Array fields such as this one stay Nothing until some part of the class allocates them,
        ''' so reading Length or an element before that raises a NullReferenceException.
        ''' </summary>
        Private _weights() As Double
        Private _probabilities() As Double
        Private _factors() As Factors.FactorType
        Private Padding As Integer
        Private _replicateCount As Integer
        Private _formatCodes() As String
        Private _sampleSize As Integer
        Private _iterationCount As Integer
        Private _alphaLevel As Double
        Private _powerTarget As Double
        Private _effectSize As Double
        Private _standardDeviation As Double
        Private _dfIndex As Integer
        Private Denominator As Double
        ''' <summary>
        ''' This declaration creates no form instance; the field holds Nothing until code in the
        ''' class assigns one.
        ''' </summary>
        Private _owningPanel As ZENDEZO.PanelFrm
        Private SecondaryFactors() As Factors.FactorType
        Private Root As Double
        Private Product As Double
        Private _categoryType As LogLinearModels.MLCatType
        Private Report As Reporting2.HeType
        Private CurrentVar As Integer
        Private SelectedVar As Integer
        Private _parseStatus As Integer
        Private _inputPlotType As Reporting2.ScatPlotInType
        Private _outputPlotType As Reporting2.ScatPlotInType
        Private _xAxisIndex As Integer
        Private _droppedTerm As Integer
        Private _stepLogCount As Integer
        Private _catVarIndex As Integer
        Private _tickCount As Integer
        Private _catColumn As Integer
        Private _activeColumnCount As Integer
        Private _termDfCount As Integer
        Private _rowIndex As Integer
        Private _fontSize As Integer
        Private _entryIndex As Integer
        Private _xValues() As Double
        Private Batch As Integer
        Private _bestLogLike As Double
        Private LogValue As Double
        Private Accumulator() As Double
        Private _dfNumerator As Integer
        Private EulerE As Double
        Private MinValues() As Double
        Private _stepLogCapacity As Integer
        Private StartCount As Integer
        Private _titleText As String
        Private Targets() As Double
        Private MaxValues() As Double
        Private _subModel As ZENDEZO.PRSubModelType
        Private _secondarySubModel As ZENDEZO.PRSubModelType
        Private _tertiarySubModel As ZENDEZO.PRSubModelType
        Private _matrixPrintType As MatrixPrintHelpers.MatPrintType
        Private Amount As Double
        Private _searchStep As Integer
        Private _classCount As Integer
        Private _testCount As Integer
        Private _groupCount As Integer
        Private _blockCount As Integer
        Private _stratumCount As Integer
        Private _panelObjects() As Reporting2.PanelObjType
        Private Entries() As ReducedParams
        Private _detailItems() As ReducedParams
        Private _swapTerm As Integer
        Private _context As AnalysisInput
        Private _poisDetResults() As AnalysisModels.PoisSSDetType
        Private _binCount As Integer
        Private Term As Double
        Private _chiSquare As Double
        Private _deviance As Double
        Private _sigmaEstimate As Double
        Private _poisSumResults() As AnalysisModels.PoisSSSumType
        Private _aicValue As Double
        Private Rate As Double
        Private _plotType As Integer
        Private _confidenceLow As Double
        Private Ratio As Double
        Private _scale As Double
        Private _plotLabel As String
        Private _footnotes() As String
        Private _rulers() As Reporting2.RulerType
        Private _rulerCount As Integer
        Private _axisMin As Double
        Private _axisMax As Double
        ''' <summary>
        ''' This field is separate from _rowCount above, so setting one leaves the other unchanged.
        ''' </summary>
        Private RowCount As Integer
        Private Sections() As Reporting2.SectionListType
        Private _scatterPlots() As LegendStructures.ScatterPlotType
        Private _captionText As String
        Private _scatterMakeA As Reporting2.ScatPlotMakeType
        Private _scatterMakeB As Reporting2.ScatPlotMakeType
        Private _offsetValue As Double
        Private _pointCount As Integer
        Private _pointsX() As Double
        Private _pointIndices() As Integer
        Private _swapMade As Integer
        Private _swappedInTerm As Integer
        Private _plotRange As Reporting2.AxisInfo
        Private _termIndex As Integer
        Private _formulaText As String
        Private PrimaryFactors() As Factors.FactorType
        Private _betaCoefficients() As Double
        Private _standardErrors() As Double
        Private FactorIndex As Integer
        Private _valueTypes() As Values.ValueType
        Private Factor As Double
        Private _statusText As String
        Private _fieldValue As Double
        Private _levelCount As Integer
        Private _levelNames() As String
        Private _columnNames() As String
        ''' <summary>
        ''' An Object array element can hold any value type only by boxing it, and its elements are
        ''' Nothing after a ReDim until they are set.
        ''' </summary>
        Private _rowValues() As Object
        Private _orderIndices() As Integer
        Private _sourceName As String
        Private _recordCount As Integer
        Private _extraValues() As Object
        Private _fraction As Double
        Private _interactionFactors() As Factors.FactorType
        Private _expectedValues() As Double
        Private _lowerBound As Double
        Private _tStatistic As Double
        Private _userValues() As Object
        Private _dataSource As String
        Private _blockFactors() As Factors.FactorType
        ''' <summary>
        ''' None of the fields in this part has an initializer, so constructing an instance runs no
        ''' field-setup code from here.
        ''' </summary>
        Private ExtraNote As String
    End Class
End Namespace
