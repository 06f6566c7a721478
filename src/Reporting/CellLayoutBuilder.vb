' Holds the per-instance state of a class that only code in the same assembly can see and that
' cannot be used as a base class: Integer, Double, Boolean and String scalars, single Object
' slots, and one-dimensional arrays of Values.ValueType, AppEnums.ParseItem, AppEnums.LabelPair,
' AppEnums.IndexRange, Integer, Double, String and Object. Because the class is Partial, every
' declaration of it compiles into one type and shares these fields. All fields are Private except
' IndexCount, PageSize and ColumnIndices. None has an initializer, so each new instance starts
' with every field at its type's default value.
Namespace Reporting
Partial Friend NotInheritable Class CellLayoutBuilder

#Region "Class Level Declarations"

    ''' <summary>
    ''' With no initializer, Boolean fields start False, Integer fields start 0 and String fields
    ''' start as Nothing rather than an empty string, so string members must be null-checked before
    ''' any member is called on them.
    ''' </summary>
    Private _isEnabled As Boolean
    Private _retryCount As Integer
    Private _segmentText As String
    Private _separatorIndex As Integer
    Private _headerText As String
    Private _maxItems As Integer
    Private _hostName As String
    Private _argument As String
    Private _batchSize As Integer
    Private _flushInterval As Integer
    Private _bufferLength As Integer
    Private _startIndex As Integer

    Private _endIndex As Integer
    Private _pageOffset As Integer
    Private _rowLimit As Integer

    Private _columnCount As Integer
    Private _line As String
    Private _sequenceNumber As Integer

    Private _currentIndex As Integer

    Private _priorityLevel As Integer

    Private _attemptCount As Integer

    Private _queueDepth As Integer

    Private _threadCount As Integer
    Private _lineNumber As Integer
    Private _outputFormat As String
    Private _colorIndex As Integer
    Private _widthPixels As Integer

    Private _heightPixels As Integer
    Private _marginLeft As Integer
    Private _marginTop As Integer
    ''' <summary>
    ''' Double fields such as this one start at 0.0, so dividing by one before it is assigned gives
    ''' Infinity or NaN instead of raising an exception.
    ''' </summary>
    Private _scaleFactor As Double

    Private _versionNumber As Integer
    Private _curvature As Double
    Private _cubicCoefficient As Double
    Private _altitude As Double
    Private _leftValue As Double

    Private _scanIndex As Integer
    Private _lastValidIndex As Integer
    Private _gapStart As Integer
    Private _lastIndex2 As Integer
    Private _weightFactor As Double
    Private _tiltAngle As Double
    Private _offsetX As Double

    Private _frameCount As Integer
    Private _slotIndex As Integer
    Private _ratio As Double
    Private _temperature As Double

    Private _revisionNumber As Integer
    Private _pressure As Double
    Private _humidity As Double
    Private _isReadOnly As Boolean

    Private _channelIndex As Integer
    Private _bankIndex As Integer
    Private _gainLevel As Double
    Private _stepCount As Integer
    Private _trackIndex As Integer
    Private _layerIndex As Integer
    Private _prefixLength As Integer
    Private _cursorIndex As Integer
    Private _laneIndex As Integer
    Private _ringIndex As Integer
    Private _secondaryGroupSize As Integer
    Private _primaryGroupSize As Integer

    Private _parsedNumber As Double
    Private _frameIndex As Integer
    Private _groupPosition As Integer
    Private _columnCursor As Integer

    Private _cellTotal As Double
    Private _outputIndex As Integer
    Private _clusterIndex As Integer
    Private _densityFactor As Double
    Private _remainder As String
    Private _textLength As Integer
    Private _authorName As String
    Private _bookmarkIndex As Integer
    Private _keyCode As Integer
    Private _currentToken As String
    Private _chunkSize As Integer

    Private _readTimeout As Integer
    Private _outputCount As Integer
    Private _mimeType As String
    Private _maxRetries As Integer
    Private _backoffMillis As Integer
    Private _tokenCount As Integer
    Private _retryDelay As Integer
    Private _checksum As Integer
    Private _gammaValue As Double
    Private _betaValue As Double
    Private _fileName As String
    Private _directoryPath As String

    Private _majorVersion As Integer
    Private _minorVersion As Integer
    Private _patchVersion As Integer
    Private _tagLabel As String
    Private _varNumber As Integer
    Private _lineSpacing As Integer
    Private _marginBottom As Integer
    Private _sampleRate As Integer
    Private _regionName As String
    Private _localeCode As String
    Private _wordCount As Integer

    Private _subjectLine As String
    Private _footerText As String
    Private _headerHeight As Integer
    Private _bodyText As String
    Private _accountName As String
    Private _indentLevel As Integer
    Private _columnWidth As Integer
    Private _signatureText As String
    Private _zoomLevel As Integer
    Private _flatIndex As Integer
    Private _hueShift As Integer
    Private _languageCode As String

    Private _firstGapIndex As Integer
    Private _durationSeconds As Integer

    Private _delaySeconds As Integer
    Private _offsetMinutes As Integer

    Private _intervalMillis As Integer
    Private _limitBytes As Integer
    Private _capacityBytes As Integer
    Private _dataPath As String
    Private _configPath As String
    Private _cookieValue As String
    Private _widthLimit As Integer
    Private _heightLimit As Integer
    Private _depthLevel As Integer
    Private _sizeBytes As Integer
    Private _pairCount As Integer
    Private _itemValue As Integer

    Private _lastIndex As Integer
    Private _loopIndex As Integer
    ''' <summary>
    ''' Friend access lets any code in the assembly read or overwrite this count directly, with no
    ''' check on its range.
    ''' </summary>
    Friend IndexCount As Integer

    Private _minIndex As Integer
    Private _lastOutputIndex As Integer
    Private _passwordHint As String

    Private _index As Integer
    Private _shiftAmount As Integer
    ''' <summary>
    ''' Like IndexCount, this Friend field is open to direct assignment from anywhere in the
    ''' assembly, so no class member can assume it keeps a value it set earlier.
    ''' </summary>
    Friend PageSize As Integer
    Private _dialectVersion As Integer

    Private _errorMessage2 As String
    Private _aliasCount As Integer
    Private _modeFlags As Integer
    Private _countOffset As Integer
    Private _keyCount As Integer
    Private _elementCount As Integer
    Private _itemIndex As Integer

    Private _itemCount As Integer
    Private _errorMessage As String
    Private _lastVarIndex As Integer
    Private _nodeCount As Integer


    ''' <summary>
    ''' Arrays declared without bounds stay Nothing until they are created with ReDim or assigned,
    ''' and indexing one before that raises a NullReferenceException.
    ''' </summary>
    Private _items() As AppEnums.ParseItem
    Private _columnVariables() As Values.ValueType
    Private _outputVariables() As Values.ValueType
    Private _newTokens() As Values.ValueType
    Private _buffer() As Values.ValueType
    ''' <summary>
    ''' Object arrays box any value types they store, so reading an element back as its original
    ''' type needs a cast and raises InvalidCastException if the stored type differs.
    ''' </summary>
    Private _cellValues() As Object
    Private _indexTable() As Integer
    Private _offsetTable() As Integer
    Private _sourceValues() As Object
    ''' <summary>
    ''' This Object slot starts as Nothing, which callers can tell apart from a stored value only by
    ''' testing with Is Nothing.
    ''' </summary>
    Private _lastValue As Object
    ''' <summary>
    ''' Friend array: code elsewhere in the assembly that holds this reference sees and changes the
    ''' same elements, and assigning a new array to the field does not affect copies of the old
    ''' reference.
    ''' </summary>
    Friend ColumnIndices() As Integer
    Private _weightTable() As Double

    ''' <summary>
    ''' Each of these Object slots starts as Nothing.
    ''' </summary>
    Private _pendingValue As Object
    Private _currentValue As Object
    Private _defaultValue As Object
    Private _selectedValue As Object
    Private _previousValue As Object
    Private _lastValue2 As Object
    Private _argumentList() As Object
    Private _inputs() As Object
    Private _resultSet() As Object
    Private _derivatives() As Object
    Private _pendingState As Object

    Private _frameBuffers() As Values.ValueType
    Private _taskRecords() As AppEnums.LabelPair

    ''' <summary>
    ''' These String arrays are Nothing until created, and once created with ReDim each element is
    ''' Nothing until assigned.
    ''' </summary>
    Private _aliasNames() As String
    Private _keywords() As String
    Private _dictionaryKeys() As String
    Private _inputTokens() As String
    Private _sharedObjects() As Object

    Private _pipelineStages() As AppEnums.IndexRange

    Private _reservedFlags As Integer
    Private _inputLine As String


#End Region

End Class
End Namespace
