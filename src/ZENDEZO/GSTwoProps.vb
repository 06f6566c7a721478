' Declares the private state of GSTwoProps as a flat list of fields with no methods, so nothing in
' these lines reads, writes or checks any value. Because the class is Partial, these fields are
' visible to members in every declaration of GSTwoProps, while Private keeps code outside the
' class from reaching them. Counts and the arrays they describe are kept in separate fields, so
' nothing in the declarations keeps them consistent. NotInheritable means no subclass can add to
' this state or reach it.
Namespace ZENDEZO
Partial Public NotInheritable Class GSTwoProps

        ''' <summary>
        ''' No field here has an initializer, so numeric fields start at zero, Boolean fields at
        ''' False, and String fields and arrays at Nothing until a routine assigns them.
        ''' </summary>
        Private _alphaSpendingLabel As String
        Private _betaLabel As String
        Private _powerTarget As Double
        Private _titleText As String
        ''' <summary>
        ''' Reading Length or an element of this or any other array field before it is assigned
        ''' throws a NullReferenceException.
        ''' </summary>
        Private _lookTimes As Double()
        Private _boundaryValues As Double()
        ''' <summary>
        ''' _analysisCount is a separate Integer and is not derived from any array here. It can
        ''' therefore disagree with the Length of _lookTimes or _boundaryValues, so a loop bounded
        ''' by it must still check each array it indexes.
        ''' </summary>
        Private _analysisCount As Integer
        Private _maxSampleSize As Double
        Private BoundaryHits As Integer()
        ''' <summary>
        ''' Nothing ties the lengths of _upperBounds, _lowerBounds, _expectedStats and
        ''' _varianceStats to each other. Code that walks them side by side with one index must
        ''' check every Length, or the shortest array throws IndexOutOfRangeException.
        ''' </summary>
        Private _upperBounds As Double()
        Private _lowerBounds As Double()
        Private _expectedStats As Double()
        Private _varianceStats As Double()
        ''' <summary>
        ''' This and the many _show fields further down are typed Integer, not Boolean, so they can
        ''' hold any Integer value. A reader must not assume that only 0 and 1 can appear.
        ''' </summary>
        Private _suppressDetails As Integer
        Private _breakParms As Reporting.Reporting2.BreakParmType 'ParmType
        ''' <summary>
        ''' Arrays are reference types, so assigning one of these FactorType array fields from
        ''' another makes both fields share a single array instance. A change made through either
        ''' field is then seen through both.
        ''' </summary>
        Private _factors As Reporting.Factors.FactorType()
        ''' <summary>
        ''' Each cell of this two-dimensional grid is typed Object, so a reader must convert every
        ''' element and allow for cells that are Nothing.
        ''' </summary>
        Private _dataGrid As Object(,)
        ''' <summary>
        ''' _rowCount and _columnCount are not updated when _dataGrid is assigned. For a grid
        ''' declared as grid(4, 2), GetUpperBound(0) is 4 and GetUpperBound(1) is 2, which means 5
        ''' rows and 3 columns, so a count taken from the bounds must add 1.
        ''' </summary>
        Private _rowCount As Integer
        Private _columnCount As Integer
        ''' <summary>
        ''' An unset _selectedIndex is 0, which is also a valid first index. Before assignment it
        ''' therefore silently selects element 0 rather than signalling that nothing was chosen.
        ''' </summary>
        Private _selectedIndex As Integer
        Private _secondBreakParameter As Reporting.Reporting2.BreakParmType 'ParmType
        Private _secondFactors As Reporting.Factors.FactorType()
        ''' <summary>
        ''' This grid has no declared link to _dataGrid; its bounds must be read from the array
        ''' itself.
        ''' </summary>
        Private _secondDataGrid As Object(,)
        Private _pageNumber As Integer
        Private _displayOrder As Integer
        Private _groupCount As Integer
        Private _lowerLimit As Double
        Private _upperLimit As Double
        Private _sampleLabel As String
        Private _decimalPlaces As Integer
        Private _precisionDigits As Integer
        Private _reportHeader As String
        ''' <summary>
        ''' Format strings start as Nothing, not as an empty string, so a formatting call must not
        ''' be reached before they are set.
        ''' </summary>
        Private _xAxisTitle As String
        Private _yAxisTitle As String
        Private _legendText As String
        Private _formulaText As String
        Private _commentText As String
        Private _ciText As String
        Private _templateName As String
        Private _symbolName As String
        Private _colorName As String
        Private _fontName As String
        Private _lineWidth As Integer
        Private _defaultValue As Reporting.Values.ValueType
        Private _markerSize As Integer
        Private _covariateFactors As Reporting.Factors.FactorType()
        Private PanelForm As PanelFrm
        ''' <summary>
        ''' _sampleSizes holds Integer values while _maxSampleSize is a Double. Comparing the two
        ''' widens each Integer to Double, but CInt on the Double rounds half to even, so 2.5
        ''' becomes 2 and 3.5 becomes 4.
        ''' </summary>
        Private _sampleSizes As Integer()
        Private Subjects As Reporting.GroupSequentialPlotSetup.GSSubjectType()
        Private _groupSequential As Reporting.GroupSequentialPlotSetup.GroupSequentialType
        Private MeanResults As Reporting.GroupSequentialModule.GSMeanType
        Private _groupFactors As Reporting.Factors.FactorType()
        Private _xTitleFormat As String
        Private _yTitleFormat As String
        Private _effectSize As Double
        Private _iterationCount As Integer
        Private _boxPlotStructure As Reporting.LegendDrawing.BoxPlotInStructure
        Private _inputKind As Enums._InputType
        Private _fontSize As Integer
        Private _pointSize As Integer
        Private _stageIndex As Integer
        Private _rightMargin As Integer
        Private FinalStage As Integer
        Private _tolerance As Double
        Private _rowSpacing As Integer
        Private _referenceValue As Reporting.Values.ValueType
        Private _factorVarNo As Integer
        Private _layoutName As String
        Private _displayFactors As Reporting.Factors.FactorType()
        Private _dateFormat As String
        Private _timeFormat As String
        Private _numberFormat2 As String
        Private _maxRows As Integer
        Private MissingValue As Double
        Private _minRows As Integer
        Private _sectionCount As Integer
        Private _rulerCount As Integer
        Private _simulationCount As Integer
        Private _ticksPerInch As Integer
        Private _panelObjects As Reporting.Reporting2.PanelObjType()
        Private _visibleRows As Integer
        Private _rowLabel As String
        Private _columnLabel As String
        Private _scaleFactor As Double
        Private _lineStyle As String
        Private _fillStyle As String
        Private _startIndex As Integer
        Private _endIndex As Integer
        Private _stepCount As Integer
        Private _labels As String()
        Private _rulers As Reporting.Reporting2.RulerType()
        Private _sectionIndex As Integer
        Private _sectionLists As Reporting.Reporting2.SectionListType()
        Private _pageWidth As Integer
        Private _pageHeight As Integer
        Private _textSize As Integer
        Private _labelSize As Integer
        Private _titleSize As Integer
        Private _axisSize As Integer
        Private _legendSize As Integer
        Private _markerCount As Integer
        Private _seriesCount As Integer
        Private _dataOffset As Integer
        Private _maxIterations As Integer
        Private _minSamples As Integer
        Private _rowOffset As Integer
        Private _columnOffset As Integer
        Private _colorIndex As Integer
        Private _symbolIndex As Integer
        Private _patternIndex As Integer
        Private _widthIndex As Integer
        ''' <summary>
        ''' Like _suppressDetails, these display switches are Integer fields that all start at 0, so
        ''' before any assignment each one reads as 0.
        ''' </summary>
        Private _showOverview As Integer
        Private _showSummary As Integer
        Private _simulationFlag As Integer
        Private _showAppendix As Integer
        Private _showCharts As Integer
        Private _showTables As Integer
        Private _showFigures As Integer
        Private _showNotes As Integer
        Private _showIndex As Integer
        Private _selectionStart As Integer
        Private _showHeader As Integer
        Private _showBody As Integer
        Private _showFooter As Integer
        Private _showLegend As Integer
        Private _showGrid As Integer
        Private _showAxes As Integer
        Private _showScale As Integer
        Private _showMarkers As Integer
        Private _showSeries As Integer
        Private _showLabels As Integer
        Private _showTicks As Integer
        Private _showBorders As Integer
        Private _showShading As Integer
        Private _batchSize As Integer
        Private _showHatching As Integer
        Private _showOutline As Integer
        Private _showGuides As Integer
        Private _showRulers As Integer
        Private _scatterPlots As Reporting.LegendStructures.ScatterPlotType()
        Private _seriesName As String
        Private _groupName As String
        ''' <summary>
        ''' Any value type stored in one of these Object fields is boxed as a copy, so changing the
        ''' original afterwards does not change the stored value.
        ''' </summary>
        Private _customData As Object
        Private _confidenceLevel As Double
        Private _decisionCode As Integer
        Private _stageNumber As Integer
        ''' <summary>
        ''' These Object fields accept a value of any type, so the type is checked only when the
        ''' field is read back. A DirectCast to the wrong type throws InvalidCastException, and a
        ''' cast of Nothing to a value type gives that type's default instead of failing.
        ''' </summary>
        Private _cachedResult As Object
        Private _cachedMatrix As Object
        Private _cachedVector As Object
        Private _cachedTable As Object
        Private _cachedSeries As Object
        Private _cachedLabels As Object
        Private _cachedBounds As Object
        Private _cachedWeights As Object
        Private _cachedOptions As Object
        Private _optionFlags As Integer
        Private _minimumValue As Reporting.Values.ValueType
        Private _maximumValue As Reporting.Values.ValueType
        Private _precisionMode As Integer
        Private _stepValue As Reporting.Values.ValueType
        Private _startValue As Reporting.Values.ValueType
        Private _interimCount As Integer
        Private VariableLabel As Integer
        Private _sessionData As Object
        Private _sessionState As Object
        Private _userData As Object
        Private _resultCache As Object
        Private _hashCache As Object
        Private _pendingChanges As Object
        Private _snapshotData As Object
        Private _historyStack As Object
        Private _exportBuffer As Object
        Private _importBuffer As Object
        Private _primaryLabel As String
        Private _secondaryLabel As String
        Private _tertiaryLabel As String
        Private _quaternaryLabel As String
        Private _leftValue As Object
        Private _rightValue As Object
        Private _centerValue As Object
        Private _topValue As Object
        Private _bottomValue As Object
        Private _middleValue As Object
        ''' <summary>
        ''' With Visual Basic's default overflow checking, adding to one of these Integer totals
        ''' past 2,147,483,647 throws OverflowException rather than wrapping.
        ''' </summary>
        Private _rowTotal As Integer
        Private _columnTotal As Integer
        Private _grandTotal As Integer
        ''' <summary>
        ''' All of these index fields start at 0, so before assignment _firstIndex equals
        ''' _lastIndex. A loop For i = _firstIndex To _lastIndex then runs exactly once, with i = 0,
        ''' instead of not at all.
        ''' </summary>
        Private _firstIndex As Integer
        Private _lastIndex As Integer
        Private _middleIndex As Integer
        Private _lowerIndex As Integer
        Private _upperIndex As Integer
        Private _nextIndex As Integer
        Private _previousIndex As Integer
        Private _currentIndex As Integer
        Private _targetIndex As Integer
        Private _sourceIndex As Integer
        Private _rowNames As String()
        Private _columnTitles As String()
        ''' <summary>
        ''' _minimumEffect and _maximumEffect are independent fields that both start at 0.0. Nothing
        ''' here keeps the minimum at or below the maximum, or either one matched to the values in
        ''' _effectValues.
        ''' </summary>
        Private _minimumEffect As Double
        Private _effectValues As Double()
        Private _maximumEffect As Double
        Private _varianceValues As Double()
        Private _lineLabels As String()
        Private _lineTitles As String()
        Private _rawPayload As Object
        Private _statusCode As Integer
        Private _secondLineText As String
        Private _allFactors As Reporting.Factors.FactorType()
        ''' <summary>
        ''' The seed is stored as a Double. Converting it with CInt rounds half to even and throws
        ''' OverflowException for any value outside the Integer range, so 7.5 becomes 8 and 6.5
        ''' becomes 6.
        ''' </summary>
        Private _randomSeed As Double
        ''' <summary>
        ''' This starts as False until it is set.
        ''' </summary>
        Private _seedWasGenerated As Boolean

End Class
End Namespace
