' Holds the private, per-instance state of a Friend, non-inheritable class, so it is visible only
' inside its assembly and cannot be subclassed. The state covers numeric bounds and scale
' settings, title, axis, header and footer text, two groups of sample values with their summary,
' rank, normality and two-mean test records, and page, section, ruler and table layout counters.
' None of the fields has an initializer, so numeric fields start at zero, Boolean-free value
' fields at their defaults, and strings, arrays and object references at Nothing.
Namespace Reporting
Partial Friend NotInheritable Class BoxPlotBuilder
#Region " Private Variables "
    Private _lowerBound As Double
    Private _reportTitle As String
    Private _upperBound As Double
    Private _dataSourceName As String
    Private _pageCount As Integer
    Private _breakParameters As Reporting2.BreakParmType
    ''' <summary>
    ''' Declared without bounds, so the array is Nothing until it is allocated or assigned; indexing
    ''' or reading its Length before then raises a NullReferenceException, and the same holds for
    ''' every other unsized array field here.
    ''' </summary>
    Private _factors() As Factors.FactorType
    ''' <summary>
    ''' Two-dimensional array of Object, so any numeric value stored in it is boxed, and reading it
    ''' back as a number needs a conversion.
    ''' </summary>
    Private _factorLevelTable(,) As Object
    Private _lastRowStatus As Integer
    Private _groupOneCode As Integer
    Private _groupTwoCode As Integer
    Private _columnCount As Integer
    Private _groupOneValue As Double
    Private _groupTwoValue As Double
    Private _groupOneLabel As String
    Private _startRow As Integer
    Private _endRow As Integer
    Private _summaryLine As String
    Private _xAxisTitle As String
    Private _yAxisTitle As String
    Private _headerText As String
    Private _footerText As String
    Private _fontName As String
    Private _colorName As String
    Private _linkText As String
    ''' <summary>
    ''' An object reference that stays Nothing until assigned, so any member access on it before
    ''' then fails.
    ''' </summary>
    Private _reportPanel As ZENDEZO.PanelFrm
    Private _secondaryFactors() As Factors.FactorType
    Private _heVarianceType As Reporting2.HeType
    Private _minimumValue As Double
    Private _maximumValue As Double
    Private _stepValue As Double
    Private _scaleValue As Double
    Private _boxPlotInput As LegendDrawing.BoxPlotInStructure
    Private _inputType As ZENDEZO.Enums._InputType
    Private _alphaLevel As Double
    Private _titleLine As String
    Private _subtitleLine As String
    Private _captionText As String
    Private _commentText As String
    Private _equalVarianceOption As GroupSequentialModule.EqualVarianceType
    Private _groupOneStats As GroupSequentialModule.MeanType
    Private _groupTwoStats As GroupSequentialModule.MeanType
    Private _totalPoints As Integer
    Private _pointCount As Integer
    Private _groupOneData() As Double
    Private _groupTwoData() As Double
    Private _mannWhitneyResult As GroupSequentialModule.MannWhitneytype
    Private _mannWhitneyAlternate As GroupSequentialModule.MannWhitneytype
    Private _rankIndexes() As Integer
    Private _normTestOne As NormalityTests.NormTestType
    Private _normTestTwo As NormalityTests.NormTestType
    Private _rowIndex As Integer
    Private _columnIndex As Integer
    Private _sectionIndex As Integer
    Private _lastIndex As Integer
    Private _sampleCount As Integer
    Private _panelObjects() As Reporting2.PanelObjType
    Private _cellValues() As Object
    Private _thresholdValue As Double
    Private _varianceValue As Double
    Private _pooledValue As Double
    Private _leftReportText As String
    Private _rightReportText As String
    Private _decimalPlaces As Integer
    Private _tolerance As Double
    Private _currentRow As Integer
    Private _startRowIndex As Integer
    Private _endRowIndex As Integer
    Private _labelNames() As String
    Private _pageIndex As Integer
    Private _pageTotal As Integer
    ''' <summary>
    ''' The bound 23 allocates 24 elements, indexed 0 through 23, as soon as an instance is
    ''' constructed; index 24 or higher raises an IndexOutOfRangeException.
    ''' </summary>
    Private _rulers(23) As Reporting2.RulerType
    Private _rulerCount As Integer
    Private _sections() As Reporting2.SectionListType
    Private _sectionCount As Integer
    Private _noteCount As Integer
    Private _notesIndex As Integer
    Private _widthUnits As Integer
    Private _heightUnits As Integer
    Private _columnStart As Integer
    Private _columnEnd As Integer
    Private _labelWidth As Integer
    Private _decimalDigits As Integer
    Private _maxLength As Integer
    Private _minLength As Integer
    Private _fontSize As Integer
    Private _meanDifference As Double
    Private _stdDeviation As Double
    Private _residuals() As Double
    Private _weights() As Double
    Private _confidenceLow As Double
    Private _confidenceHigh As Double
    Private _pValue As Double
    Private _testStatistic As Double
    Private _resultOneText As String
    Private _resultTwoText As String
    Private _twoMeansTestA As GroupSequentialModule.Ttest2TwoMeansType
    Private _twoMeansTestB As GroupSequentialModule.Ttest2TwoMeansType
    Private _cachedValue As Object
    Private _ratio As Double
    Private _selectedFactor As Integer
    Private _selectedLevel As Integer
    ''' <summary>
    ''' These nine fields are typed Object, so they accept any value; reading a value back as a
    ''' specific type needs a cast or conversion that fails at run time if the stored type differs.
    ''' </summary>
    Private _statObjectOne As Object
    Private _statObjectTwo As Object
    Private _statObjectThree As Object
    Private _statObjectFour As Object
    Private _statObjectFive As Object
    Private _statObjectSix As Object
    Private _statObjectSeven As Object
    Private _statObjectEight As Object
    Private _statObjectNine As Object
    Private _valueCode As Integer
    Private _variableCell As Values.ValueType
    Private _dataCell As Values.ValueType
    Private _dataRows As Integer
    Private _controlCell As Values.ValueType
    Private _outputCell As Values.ValueType
    Private _outputRow As Integer
    Private _outputColumn As Integer
    ''' <summary>
    ''' The scratch fields from here on are also typed Object, so they follow the same boxing and
    ''' conversion rules as the fields above.
    ''' </summary>
    Private _scratchObjectA As Object
    Private _scratchObjectB As Object
    Private _scratchObjectC As Object
    Private _scratchObjectD As Object
    Private _scratchObjectE As Object
    Private _scratchObjectF As Object
    Private _scratchObjectG As Object
    Private _scratchObjectH As Object
    Private _scratchObjectI As Object
    Private _scratchObjectJ As Object
    Private _factorOneText As String
    Private _leftNumberText As String
    Private _rightNumberText As String
    Private _footnoteText As String
    Private _scratchObjectK As Object
    Private _scratchObjectL As Object
    Private _scratchObjectM As Object
    Private _scratchObjectN As Object
    Private _scratchObjectO As Object
    Private _scratchObjectP As Object
    Private _scratchObjectQ As Object
    Private _tableRowStart As Integer
    Private _tableRowEnd As Integer
    Private _tableColumnStart As Integer
    Private _tableColumnEnd As Integer
    Private _tableCount As Integer
    Private _cursorIndex As Integer
    Private _reportLineCount As Integer
    Private _totalLines As Integer
    Private _sortOrder As Integer
    Private _groupSize As Integer
    Private _groupCount As Integer
    Private _groupStart As Integer
    Private _groupEnd As Integer
    Private _labelsOne() As String
    Private _labelsTwo() As String
    Private _groupOneValues() As Double
    Private _cumulativeValue As Double
    Private _groupOneRanks() As Double
    Private _groupTwoValues() As Double
    Private _grandMean As Double
    Private _combinedValues() As Double
    Private _groupOneNames() As String
    Private _groupTwoNames() As String
    ''' <summary>
    ''' Unsized two-dimensional Double array; once allocated, its row and column counts come from
    ''' GetLength(0) and GetLength(1), not from Length, which returns the total number of elements.
    ''' </summary>
    Private _correlationMatrix(,) As Double
    Private _cellCacheValue As Object
    Private _cellCacheIndex As Integer
    Private _factorLabel As String
    Private _allFactors() As Factors.FactorType
    Private _factorCount As Integer
#End Region
End Class
End Namespace
