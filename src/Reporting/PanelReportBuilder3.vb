' Declares the private fields of the report builder: page and row positions, row and column
' bounds, numeric limits, text, flags, arrays and layout objects. No field here is given a value
' except one explicit initializer, so numeric fields start at 0, Boolean fields at False, and
' strings and unbounded arrays at Nothing.
Namespace Reporting
    Partial Friend NotInheritable Class PanelReportBuilder3
        Private _pageIndex As Integer
        Private _rowIndex As Integer
        Private _reportTitle As String
        Private _sourceText As String
        ''' <summary>
        ''' Arrays declared without a bound, like this one, stay Nothing until they are assigned or
        ''' sized with ReDim, so reading an element before then throws a NullReferenceException.
        ''' </summary>
        Private _cellValues() As Object
        Private _firstColumn As Integer
        Private _lastColumn As Integer
        Private _firstRow As Integer
        Private _lastRow As Integer
        Private _minValue As Double
        Private _maxValue As Double
        Private _stepSize As Double
        Private _threshold As Double
        Private _tolerance As Double
        Private _methodName As String
        Private _subtitle As String
        Private _resultFlag As Integer
        Private _groupCount As Integer
        Private _maxIterations As Integer
        Private _seedValue As Integer
        Private _sampleSize As Integer
        Private _printFlag As Integer
        Private _exportFlag As Integer
        Private _valueCount As Integer
        Private _totalCount As Integer
        Private _biasedCoinProb As Double
        Private _allocationExponent As Double
        Private _urnStepWeight As Double
        Private _urnStartWeight As Double
        Private _imbalanceLimitText As String
        Private _colorIndex As Integer
        Private _imbalanceLimit As Double
        Private _imbalanceLimitEntry As String
        Private _sortFlag As Integer
        Private _repeatFlag As Integer
        Private _isConverged As Boolean
        Private _errorMessage As String
        Private _unitLabel As String
        Private _decimalPlaces As Integer
        Private _heading As Reporting2.HeType
        ''' <summary>
        ''' A VB array bound is the upper index, not the length, so this allocates two elements, at
        ''' indices 0 and 1, when the object is constructed.
        ''' </summary>
        Private _sectionLists(1) As Reporting2.SectionListType
        Private _weights() As Double
        Private _indexMap() As Integer
        Private _labels() As String
        Private _names() As String
        Private _rulers() As Reporting2.RulerType
        Private _panelObjects() As Reporting2.PanelObjType
        Private _panelForm As ZENDEZO.PanelFrm
        Private _rowTotal As Integer
        Private _cellTotal As Integer
        Private _normalizedText As String
        Private _tokens() As String
        Private _counts() As Integer
        Private _values() As Integer
        Private _allocations() As Integer
        Private _totalAllocated As Integer
        ''' <summary>
        ''' Allocated with one element at index 0; growing it with plain ReDim discards existing
        ''' entries, while ReDim Preserve keeps them.
        ''' </summary>
        Private _sortedGroups(0) As Integer
        Private _sortedKeys(0) As Integer
        Private _inputText As String
        Private _formulaText As String
        Private _probabilities() As Double
        Private _probabilitySum As Double
        Private _samplingMode As PanelReportBuilder3.SamplingMode
        Private _reportScale As Double
        Private _showUnits As Boolean
        Private _settingsInfo As OutputModes.LayoutStyle
        ''' <summary>
        ''' The explicit 0 equals the Integer default, so this initializer does not change the
        ''' starting state.
        ''' </summary>
        Private _currentIndex As Integer = 0
        Private _sections As OutputModes.SampleGroup
        Private _rowDimension As OutputModes.SampleGroup
        Private _columnDimension As OutputModes.SampleGroup
        Private _pageDimension As OutputModes.SampleGroup
        Private _tempCounter As Integer
        Private _tempIndex As Integer
        Private _panelSettings As OutputModes.Dataset
    End Class
End Namespace
