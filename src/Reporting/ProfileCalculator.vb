' Holds, as private fields of a sealed, assembly-internal partial class, the working state that
' the class's other parts read and write. That state covers scalar settings and intermediate
' numbers, label and format strings, and the one- and two-dimensional arrays that carry series
' data between steps. Because these are instance fields rather than locals, values persist across
' calls on the same object, so any method may see what an earlier one left behind.
Namespace Reporting
Partial Friend NotInheritable Class ProfileCalculator

#Region "Dimensions"

    ''' <summary>
    ''' None of these scalar fields has an initializer, so numbers start at zero and strings at
    ''' Nothing; a value exists only once some method assigns it, and nothing resets it between
    ''' calls except another assignment.
    ''' </summary>
    Private _rowUpperLimit As Double
    Private _rowLowerLimit As Double
    Private _rowPredictedValue As Double
    Private _loopStartIndex As Integer
    Private _headerTitle As String
    Private _tableRowCount As Integer
    Private _pointCount As Integer
    Private _unitLabel As String
    Private _plotXValue As Double
    Private _observedValue As Double
    Private _frameIndex As Integer
    ''' <summary>
    ''' The MA fields here and the AR fields starting at _arPValue form parallel sets with identical
    ''' member kinds and types (p-value, z-value, label, standard error, estimate, lag step, term
    ''' number); keeping them matched keeps the two sets interchangeable in shape.
    ''' </summary>
    Private _maPValue As Double
    Private _maZValue As Double
    Private _maTermLabel As String
    Private _maStandardError As Double
    Private _maEstimate As Double
    Private _maLagStep As Integer
    Private _maTermNumber As Integer
    Private _arPValue As Double
    Private _arZValue As Double
    Private _arTermLabel As String
    Private _arStandardError As Double
    Private _arEstimate As Double
    Private _arLagStep As Integer
    Private _arTermNumber As Integer
    Private _arTermCount As Integer
    Private _maTermCount As Integer
    Private _seasonalOrderText As String
    Private _sectionLabel As String
    Private _percentVarianceExplained As Double
    Private _residualSumSquares As Double
    Private _sheetIndex As Integer
    Private _savedCoefficient As Double
    Private _coefficientGroup As Integer
    ''' <summary>
    ''' _solvedFlag and _solveCompleted are Integer rather than Boolean, so they can hold values
    ''' other than 0 and 1, and a test against True or False would rely on VB's nonzero-is-True
    ''' conversion.
    ''' </summary>
    Private _solvedFlag As Integer
    Private _referenceValue As Double
    Private _referenceLimit As Double
    Private _convergenceMessage As String
    Private _iterationStatus As String
    Private _previousResidual As Double
    Private _maxOrder As Integer
    Private _stepSize As Double
    Private _iterationCount As Integer
    Private _coefficientNumber As Integer
    Private _differencePass As Integer
    Private _differenceLag As Integer
    Private _totalSumSquares As Double
    Private _indexSquaresSum As Double
    Private _crossProductSum As Double
    Private _sineFactor As Double
    Private _dampingRatio As Double
    Private _seriesSum As Double
    Private _indexMean As Double
    Private _solveCompleted As Integer
    Private _scaleFactor As Double
    Private _tolerance As Double
    Private _residualVariance As Double
    Private _seriesMean As Double
    Private _trendSlope As Double
    Private _trendIntercept As Double
    Private _rowOffset As Integer
    Private _extendedCount As Integer
    Private _convergedValue As Double
    Private _rowIndex As Integer
    Private _bandOffset As Integer
    Private _matrixSize As Integer
    Private _blockSize As Integer
    Private _vectorLength As Integer
    Private _dimension As Integer
    Private _columnCount As Integer
    Private _rowTotal As Integer
    Private _lowerBound As Double
    Private _upperBound As Double
    Private _coefficientCount As Integer
    Private _printedFlag As Integer
    Private _flagCounter As Integer
    Private _groupCount As Integer
    Private _ruleCount As Integer
    Private _tensionLimit As Double
    Private _compressionLimit As Double
    Private _bucklingFactor As Double
    Private _yieldStrength As Double
    Private _meanResidual As Double
    Private _outputScale As Double
    Private _passCount As Integer
    Private _maxDeviation As Double
    Private _sectionCountB As Integer
    Private _runningIndex As Integer
    Private _cycleNumber As Integer
    Private _seasonNumber As Integer
    Private _innerIndex As Integer
    Private _leftBoundary As Double
    Private _rightBoundary As Double
    Private _errorState As Integer
    Private _interpolateFlag As Integer
    Private _invalidFlag As Integer
    Private _currentIndex As Integer
    Private _maxValue As Double
    Private _minValue As Double
    Private _rulerMode As Integer
    Private _dataRowCount As Integer
    Private _errorMessage As String
    Private _numberFormat As String

#End Region

#Region "Dimensions - THle"

    ''' <summary>
    ''' Integer counters and indices in this region default to 0, which is also a valid array index,
    ''' so a zero here cannot by itself tell an unset index from the first element.
    ''' </summary>
    Private _labelOffset As Integer
    Private _decimalPlaces As Integer
    Private _sampleCount As Integer

    Private _validCount As Integer
    Private _markedCount As Integer
    Private _suffixText As String
    Private _prefixText As String
    Private _tableIndex As Integer
    Private _indexOffset As Integer
    Private _layerCount As Integer
    Private _cellIndex As Integer
    Private _patternIndex As Integer
    Private _tierCount As Integer
    Private _ringCount As Integer
    Private _steelIndex As Integer
    Private _outputMode As Integer
    Private _selectionCode As Integer
    Private _selectionIndex As Integer

#End Region

#Region "Dimensions - THle2"

    ''' <summary>
    ''' Nothing at declaration bounds these order settings; note that ReDim a(n) yields n + 1
    ''' elements, so an order of 0 used directly as an upper bound still produces one element rather
    ''' than none.
    ''' </summary>
    Private _rawRatio As Double
    Private _stepSizeAdjust As Double
    Private _relativeTolerance As Double
    Private _maxIterations As Integer
    Private _forecastCount As Integer
    Private _firstCycleNumber As Integer
    Private _firstSeasonNumber As Integer
    Private _seasonalPeriod As Integer
    Private _seasonsPerCycle As Integer
    Private _removeTrendFlag As Integer
    Private _removeMeanFlag As Integer
    Private _seasonalMaOrder As Integer
    Private _seasonalDifferenceOrder As Integer
    Private _seasonalArOrder As Integer
    Private _maOrder As Integer
    Private _differenceOrder As Integer
    Private _arOrder As Integer
    Private _logTransformFlag As Integer

#End Region

#Region "Common items"

    Private _heSection As Reporting2.HeType
    ''' <summary>
    ''' Arrays declared with empty parentheses, like this one, stay Nothing until ReDim gives them a
    ''' size; reading Length or any element before that throws NullReferenceException.
    ''' </summary>
    Private _outputRow() As Object
    ''' <summary>
    ''' _sectionList(1) is sized when the object is created, with upper bound 1, giving two elements
    ''' at indices 0 and 1; writing to index 2 throws IndexOutOfRangeException unless the array is
    ''' first resized.
    ''' </summary>
    Private _sectionList(1) As Reporting2.SectionListType
    Private _matPrint As MatrixPrintHelpers.MatPrintType
    Private _factorTable() As Factors.FactorType
    Private _valueTable() As Values.ValueType
    ''' <summary>
    ''' _rulerTable(14) is likewise allocated at construction and holds 15 entries, indices 0
    ''' through 14.
    ''' </summary>
    Private _rulerTable(14) As Reporting2.RulerType
    Private _labelTable() As String
    Private _rawValues() As Object
    Private _seriesValues() As Double
    Private _seriesIndices() As Integer
    Private _gridPositions() As Double
    Private _predictedValues() As Double
    Private _residualVector() As Double
    Private _forwardVector() As Double
    Private _expandedVector() As Double
    Private _priorVector() As Double
    Private _standardErrors() As Double
    Private _backwardVector() As Double
    Private _coefficientCodes() As Double
    Private _weightVector() As Double
    Private _baseSeries() As Double
    Private _scaleVector() As Double
    Private _offsetVector() As Double
    Private _coefficientLabels() As String
    Private _arCoefficients() As Double
    Private _maCoefficients() As Double
    Private _seasonalArCoefficients() As Double
    Private _seasonalMaCoefficients() As Double
    ''' <summary>
    ''' Two-dimensional arrays such as this need ReDim with both bounds, and ReDim Preserve can
    ''' change only the last dimension, so growing the row count while keeping contents requires
    ''' copying into a new array.
    ''' </summary>
    Private _correlationMatrix(,) As Double
    Private _productVector() As Double
    Private _weightMatrix(,) As Double
    Private _chainVector() As Double
    Private _gainVector() As Double
    Private _jacobianMatrix(,) As Double
    Private _curvatureVector() As Double
    Private _momentVector() As Double
    Private _shearVector() As Double
    Private _accumulatedVector() As Double
    Private _upperLimits() As Double
    Private _lowerLimits() As Double
    Private _sumSquares() As Double
    Private _stressVector() As Double
    Private _strainVector() As Double
    Private _transformMatrix(,) As Double
    Private _coefficientSteps() As Double
    Private _groupIndices() As Integer
    Private _formatStrings() As String
    Private _unitNames() As String
    Private _orderIndices() As Integer
    Private _reportRow() As Object
    Private _panelObjects() As Reporting2.PanelObjType
    ''' <summary>
    ''' Only a reference is declared here; no instance is created, so _panelForm stays Nothing until
    ''' some method assigns it.
    ''' </summary>
    Private _panelForm As ZENDEZO.PanelFrm
    Private _baseVector() As Double
    Private _widthVector() As Double
    ''' <summary>
    ''' These Integer settings default to 0 like the other scalars, so any branch that selects
    ''' behaviour on them takes the zero case until they are set.
    ''' </summary>
    Private _dimensionX As Integer
    Private _solveMode As Integer
    Private _extraMode As Integer
    Private _lastIndex As Integer

#End Region

End Class
End Namespace
