' Declares the private working state of a reporting class, and only that state: scalar numbers,
' counters, strings, one- and two-dimensional arrays, and fields typed from RegressionModule,
' ZENDEZO, Reporting2, MatrixPrintHelpers, LegendStructures and Values. Every field is per
' instance. Numeric fields start at zero and string and unsized array fields start as Nothing
' until assigned.
Namespace Reporting
Partial Friend NotInheritable Class ParameterOptimizer

    ''' <summary>
    ''' Class-level Dim declares a Private field, so these names are visible only inside
    ''' ParameterOptimizer. The field without an underscore prefix is declared the same way as the
    ''' rest.
    ''' </summary>
    Dim NumCrossTerms As Integer
    Dim _pivotRatio As Double
    Dim _tempValue As Double
    ''' <summary>
    ''' Arrays declared with empty parentheses get no storage here, so they must be sized with ReDim
    ''' or assigned before any element is read or written.
    ''' </summary>
    Dim _paramLabels() As String
    Dim _lowIndex As Integer
    Dim _rankResult As Integer
    Dim _modelText As String
    Dim _residualBase As Double
    Dim _maskedCount As Integer
    ''' <summary>
    ''' Two-dimensional fields like this one also start as Nothing; their row and column bounds come
    ''' from whatever ReDim later sizes them.
    ''' </summary>
    Dim _covarianceMatrix(,) As Double
    Dim _hessianMatrix(,) As Double
    Dim _validObsCount As Integer
    Dim _maxValues() As Double
    Dim _minValues() As Double
    Dim _printDecimals As Integer
    Dim _lastFilledRow As Integer
    Dim _hasNegativeFlag As Integer
    Dim _termLabels(,) As String
    Dim _stepSize As Double
    Dim _stepScale As Double
    Dim _unmaskedDeficit As Double
    Dim _titleText As String
    Dim _subtitleText As String
    Dim _termCodes(,) As Integer
    Dim _negativeTermText As String
    Dim _deltaVector() As Double
    Dim _weightVector() As Double
    Dim _errorMessage As String
    Dim _plotParams As RegressionModule.FnPlotParmsType
    Dim _outputPanel As ZENDEZO.PanelFrm
    ''' <summary>
    ''' In Visual Basic the number gives the upper bound, not the length, so this array has eight
    ''' slots, indices 0 through 7. Each slot is Nothing until a string is stored.
    ''' </summary>
    Dim _outputLabels(7) As String

    Dim _predictedValue As Double
    Dim _workVector() As Double
    Dim _reportWriter As Reporting2.HeType

    Dim _loopIndex As Integer
    Dim _secondaryIndex As Integer
    Dim _solutionVector() As Double
    Dim _lambdaStep As Double
    Dim _pivotColumn As Integer
    Dim _termCount As Integer


    Dim _rowIndex As Integer
    Dim _columnIndex As Integer
    Dim _innerIndex As Integer
    Dim _passCount As Integer
    Dim _reportCounter As Integer
    Dim _columnCursor As Integer
    Dim _previousColumn As Integer
    Dim _paramCursor As Integer

    Dim _prevSolution() As Double
    Dim _rowCursorB As Integer
    Dim _shiftedIndex As Integer
    Dim _pivotRow As Integer
    Dim _loopCounterC As Integer
    Dim _innerCursor As Integer
    Dim _packedIndex As Integer
    Dim _pivotIndex As Integer
    Dim _convergenceTol As Double
    Dim _decayFactor As Double
    Dim _shrinkFactor As Double
    Dim _lambdaMax As Double
    Dim _errorObsCount As Integer
    Dim _variableLastRow As Integer
    Dim _logDenominator As Double
    Dim _logNumerator As Double
    Dim _oldSolution() As Double
    Dim _maxPasses As Integer
    Dim _maxTerms As Integer
    ''' <summary>
    ''' Upper bound 5 allocates six Integer slots, indices 0 to 5, all zero when the instance is
    ''' created.
    ''' </summary>
    Dim _termOrder(5) As Integer
    Dim _regressionSS As Double
    Dim _paramIndexMap() As Integer
    Dim _lackOfFitSS As Double
    Dim _nonEmptyRowCount As Integer
    Dim _matrixPrintSettings As MatrixPrintHelpers.MatPrintType
    Dim _obsUsed As Integer
    Dim _ridgeLambda As Double
    Dim _negativeTermFlag As Integer
    Dim _modelPrefix As String
    Dim _modelSuffix As String
    Dim _signMatrix(,) As Integer
    Dim _reduceCount As Integer
    Dim _termIndex As Integer
    Dim _positiveTermText As String
    Dim _secondTermCount As Integer
    Dim _decimalScale As Integer
    Dim _outputColumn As Integer
    Dim _labelMatrix(,) As String

    Dim _firstTermCount As Integer
    Dim _usedObsCount As Integer
    Dim _maxObs As Integer
    Dim _totalTermCount As Integer
    Dim _panelObjects() As Reporting2.PanelObjType

    Dim _dataColumnCount As Integer
    Dim _formulaPrefix As String
    Dim _formulaSuffix As String
    Dim _tolerance As Double
    Dim _lowerBounds() As Double
    Dim _upperBounds() As Double

    Dim _previousY As Double
    Dim _meanValue As Double
    Dim _responseVector() As Double
    Dim _currentY As Double
    Dim _obsCursor As Integer
    Dim _rSquared As Double
    Dim _uiLabels() As String
    ''' <summary>
    ''' Eleven Reporting2.RulerType slots, indices 0 through 10, are allocated with the instance
    ''' rather than by a later ReDim.
    ''' </summary>
    Dim _rulers(10) As Reporting2.RulerType
    Dim _ssTemp As Double
    Dim _candidateStep As Double
    Dim _absStep As Double
    Dim _absDiff As Double
    Dim _boundWidth As Double
    Dim _sectionCount As Integer
    ''' <summary>
    ''' Only two section slots exist, indices 0 and 1. Writing to index 2 without a ReDim Preserve
    ''' raises IndexOutOfRangeException.
    ''' </summary>
    Dim _sections(1) As Reporting2.SectionListType
    Dim _iterCount As Integer
    Dim _countA As Integer
    Dim _verboseFlag As Integer
    Dim _countB As Integer
    Dim _countC As Integer
    Dim _countD As Integer

    Dim _countE As Integer
    Dim _countF As Integer
    Dim _stepGain As Double
    Dim _scatterPlots() As LegendStructures.ScatterPlotType
    Dim _scatterMaker As Reporting2.ScatPlotMakeType
    Dim _normalMatrix() As Double
    Dim _gradientVector() As Double
    Dim _bestStep As Double
    Dim _initialStep As Double
    Dim _zeroCount As Integer
    Dim _obsWeightSum As Double
    Dim _yCurrent As Double
    Dim _directionVector() As Double
    Dim _termLoopIndex As Integer
    Dim _deltaY As Double
    Dim _termExponents(,) As Integer
    Dim _termExponent As Integer
    Dim _termCodeStrings() As String
    Dim _rowCount As Integer
    Dim _totalSS As Double
    Dim _displayOptions As Reporting2.AxisInfo
    Dim _alphaQuantile As Double
    Dim _lastError As Double
    Dim _upperLimit() As Double
    Dim _xPlusVector() As Double
    Dim _xValues() As Double
    Dim _sdError As Double
    Dim _sampleSize As Integer
    ''' <summary>
    ''' Same shape as _termOrder: six Integer slots with indices 0 to 5. Code that indexes one by
    ''' positions from the other stays in range for both.
    ''' </summary>
    Dim _termPermutation(5) As Integer
    Dim _sortedIndex() As Integer
    Dim _zValues() As Double
    Dim _valueTypes() As Values.ValueType
    Dim _yValues() As Double
    Dim _obsIndexList() As Integer
    ''' <summary>
    ''' Five string slots, indices 0 through 4, each Nothing until assigned.
    ''' </summary>
    Dim _rowLabels(4) As String

    Dim _xPowers() As Double
    Dim _xSquares() As Double
    Dim _cooksVector() As Double
    Dim _rowDelta() As Double
    Dim _rowValuesNum() As Double
    Dim _fitStdErr As Double
    Dim _missingFlag As Integer
    Dim _sumY As Double
    Dim _numericRow() As Object
    Dim _rowObjects() As Object
    Dim _adjustedX() As Double
    Dim _zRowValues() As Double
    Dim _yPowers() As Double
    Dim _hypothesisValue As Double
    Dim _termProducts() As Double
    Dim _residualCopy() As Double
    Dim _rowRemoveFlags() As Integer
    Dim _dropFlag As Integer
    Dim _extraObjects() As Object
    Dim _residuals() As Double
    Dim _aicValue As Double
    Dim _bicValue As Double
    Dim _obsMeasures() As Double
    Dim _sigmaSquared As Double
    Dim _weightedSS As Double
    Dim _varIndex As Integer
    ''' <summary>
    ''' Like the other Integer fields, this starts at 0, which is also a valid first index into any
    ''' array sized later.
    ''' </summary>
    Dim _maxIndex As Integer


End Class
End Namespace
