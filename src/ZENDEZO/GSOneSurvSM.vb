' Declares the per-instance state of GSOneSurvSM, a NotInheritable class in the ZENDEZO namespace.
' The state covers scalar settings such as tolerances, seeds and alpha and beta levels, stage and
' look counts, arrays of bounds, information fractions and quantiles, report and plot settings,
' and a long run of Object-typed holders. Every field is Private and non-Shared, so each instance
' carries its own copy and nothing outside the class can read or set them. No field has an
' initializer, so numbers start at 0, Booleans at False, and Strings, arrays and references at
' Nothing until a member of the class assigns them.
Namespace ZENDEZO
''' <summary>
''' The main module for the GrpSeq Survival Equivalence This class starts
''' up the program, checks the dimensions of the variables, destroys the
''' form and weeds out bad input.
'''  Class GSOneSurvSM
''' </summary>
Partial Public NotInheritable Class GSOneSurvSM
        ''' <summary>
        ''' holds data type (row or column)
        ''' </summary>
        Private SimulationSeed As Integer
        ''' <summary>
        ''' Effect Size
        ''' </summary>
        Private Tolerance As Double
        ''' <summary>
        ''' Hazard Ratio point estimate
        ''' </summary>
        Private MeanDesign As Double
        ''' <summary>
        ''' Reference Survival Time Interval
        ''' </summary>
        Private _probeValue As Double
        ''' <summary>
        ''' Group Name 1
        ''' </summary>
        Private _titleText As String
        ''' <summary>
        ''' Group Name 2
        ''' </summary>
        Private _footnoteText As String
        ''' <summary>
        ''' Has no initializer, so it reads as 0.0 until assigned; a division by it before then
        ''' yields Infinity or NaN rather than an exception, because Double arithmetic follows IEEE
        ''' rules.
        ''' </summary>
        Private _accrualRate As Double
        ''' <summary>
        ''' Suggested modifications
        ''' </summary>
        Private _outcomeLabel As String
        ''' <summary>
        ''' Group 1 Survival Array
        ''' </summary>
        Private _timePoints() As Double
        ''' <summary>
        ''' Group 2 Survival Array
        ''' </summary>
        Private _boundaryValues() As Double
        ''' <summary>
        ''' Number of Subjects
        ''' </summary>
        Private _iterationCount As Integer
        ''' <summary>
        ''' Value to add to Hazard Ratio
        ''' </summary>
        Private _tolerance As Double
        ''' <summary>
        ''' Defines the allocation of subjects to Sample 1 As 1; 2 As 2; by Frac (blocks of 3)
        ''' </summary>
        Private BoundaryFlags() As Integer
        ''' <summary>
        ''' Drop-Rate
        ''' </summary>
        Private _upperBounds() As Double
        ''' <summary>
        ''' Calculated inverse survival time for group 1
        ''' </summary>
        Private _lowerBounds() As Double
        ''' <summary>
        ''' Calculated inverse survival time for group 2
        ''' </summary>
        Private _informationFractions() As Double
        ''' <summary>
        ''' Calculated proportion of subjects remaining at follow up time for group 1
        ''' </summary>
        Private _quantileValues() As Double
        ''' <summary>
        ''' An Integer with no named constants declared for it, so it holds 0 until assigned and any
        ''' selection made on it sees that 0 first.
        ''' </summary>
        Private ReportMode As Integer
        Private _boundaryParams As Reporting.Reporting2.BreakParmType 'very important to save break option type for sensitivity analysis
        Private _factorList() As Reporting.Factors.FactorType    'variables needed for two factor variance data format
        ''' <summary>
        ''' The declaration fixes the rank at two: ReDim can change both bounds but not the rank,
        ''' and ReDim Preserve can only resize the last dimension.
        ''' </summary>
        Private _cellGrid(,) As Object    'in Chi-square test with column format data
        ''' <summary>
        ''' These row and column counts are separate Integers, and declaring them does not size
        ''' _cellGrid, so they can differ from GetUpperBound(0) and GetUpperBound(1) unless code
        ''' keeps them in step.
        ''' </summary>
        Private _rowCount As Integer
        Private _columnCount As Integer
        Private _headerRowCount As Integer
        Private _secondBreakParameter As Reporting.Reporting2.BreakParmType 'very important to save break option type for sensitivity analysis
        Private _secondFactorList() As Reporting.Factors.FactorType    'variables needed for two factor variance data format
        ''' <summary>
        ''' Also a rank-two Object array; a number stored in an element is boxed, so reading it back
        ''' as a Double needs a conversion such as CDbl.
        ''' </summary>
        Private _secondCellGrid(,) As Object    'in Chi-square test with column format data
        Private _pageIndex As Integer

        Private _censoredLevel As Integer

        Private _eventLevel As Integer
        Private _minValue As Double
        Private _maxValue As Double
        Private ScenarioLabel As String
        Private _decimalPlaces As Integer
        Private _precisionDigits As Integer
        Private _sampleLabel As String
        Private DecimalFormat As String
        Private _outputFilePath As String
        Private _sig2Suffix As String
        Private _errorMessage As String
        Private _n1Suffix As String
        Private _maxValSuffix As String
        Private _propsActSuffix As String
        Private _defaultText As String
        Private _powerKey As String
        Private _unitText As String
        Private _dateText As String
        Private PercentFormat As String
        Private _authorText As String
        Private _orderIndex As Integer
        ''' <summary>
        ''' Reporting.Values.ValueType is the type reached through the Reporting namespace, not
        ''' System.ValueType; the qualified name settles which one is meant here and for the other
        ''' fields of this type.
        ''' </summary>
        Private _lowerLimitValue As Reporting.Values.ValueType
        Private _observedValues() As Double
        Private _expectedValues() As Double
        Private _prefixText As String
        Private _suffixText As String
        Private _separatorText As String
        ''' <summary>
        ''' Nothing until a PanelFrm instance is assigned, so any member access through it before
        ''' then throws NullReferenceException.
        ''' </summary>
        Private _panelForm As PanelFrm
        Private _subjectCounts() As Integer
        Private SubjectTypes() As Reporting.GroupSequentialPlotSetup.GSSubjectType
        Private Analysis As Reporting.GroupSequentialPlotSetup.GroupSequentialType
        Private MeanModel As Reporting.GroupSequentialModule.GSMeanType
        Private _outcomeFactors() As Reporting.Factors.FactorType
        Private _fileName As String
        Private _directoryName As String
        Private _reportState As Reporting.Reporting2.HeType
        Private _ratioValue As Double
        Private _seedValue As Integer
        Private _boxPlotStructure As Reporting.LegendDrawing.BoxPlotInStructure
        Private _inputType As Enums._InputType
        Private _maxStages As Integer
        Private _minStages As Integer
        Private InterimStageCount As Integer
        Private _currentStage2 As Integer
        Private _startIndex As Integer
        ''' <summary>
        ''' NumLooks is an Integer kept apart from Looks(); nothing in the declarations ties it to
        ''' the array's length, so a loop over Looks bounded by NumLooks depends on the two being
        ''' kept equal.
        ''' </summary>
        Private NumLooks As Integer
        Private _finalStageCount As Integer
        Private _ratioStep As Double
        Private _columnIndex As Integer
        Private _upperLimitValue As Reporting.Values.ValueType
        Private _factorVarNo As Integer
        Private _legendText As String
        Private Variance As Double
        Private _scaleFactor As Double
        ''' <summary>
        ''' An array of LookType records that is Nothing until created, so Looks.Length or
        ''' UBound(Looks) throws before it is ReDimmed or assigned.
        ''' </summary>
        Private Looks() As Reporting.GroupSequentialModule.LookType
        Private _factorChoices() As Reporting.Factors.FactorType
        Private _cellText As String
        Private _rowLabel As String
        Private _columnLabel As String
        Private _recordCount As Integer
        Private DataStageCount As Integer
        ''' <summary>
        ''' Starts at 0.0 like every other Double here, so code that compares data against it before
        ''' it is set compares against zero.
        ''' </summary>
        Private MissingValue As Double
        Private _pixelHeight As Integer
        Private _markerSize As Integer
        Private _fontSize As Integer
        Private _simulationCount As Integer
        Private _tickCount As Integer
        Private _barCount As Integer
        Private _legendCount As Integer
        Private _panelObjects() As Reporting.Reporting2.PanelObjType
        Private _rowValues() As Object
        Private _colorIndex As Integer
        Private Precision As Double
        Private _alphaLevel As Double
        Private _sourceName As String
        Private _targetName As String
        Private _betaLevel As Double
        ''' <summary>
        ''' A single Double, distinct from the _upperBounds() array. Visual Basic names ignore case
        ''' but not underscores or a trailing s, so the two never share storage, just as Tolerance
        ''' and _tolerance are two separate fields.
        ''' </summary>
        Private _upperBound As Double
        Private _minLabel As String
        Private _maxLabel As String
        Private _currentIndex As Integer
        Private _rightMargin As Integer
        Private _topMargin As Integer
        Private _sectionTitles() As String
        Private _rulers() As Reporting.Reporting2.RulerType
        Private _sectionCount As Integer
        Private _sectionLists() As Reporting.Reporting2.SectionListType
        Private _sectionIndex As Integer
        Private _sectionCount2 As Integer
        ''' <summary>
        ''' These counts are 32-bit Integers; with Visual Basic's default overflow checking,
        ''' incrementing one past 2,147,483,647 raises OverflowException instead of wrapping to a
        ''' negative value.
        ''' </summary>
        Private _passCount As Integer
        Private _stopCount As Integer
        Private _futilityCount As Integer
        Private _repeatCount As Integer
        Private _trialCount As Integer
        Private _subjectIndex As Integer
        Private _eventIndex As Integer
        Private _eventCount As Integer
        Private _censorCount As Integer
        Private _riskCount As Integer
        Private _patientCount As Integer
        Private _groupIndex As Integer
        Private _timeIndex As Integer
        Private _dayCount As Integer
        Private _monthCount As Integer
        Private _yearIndex As Integer
        ''' <summary>
        ''' These plot switches are Integers, not Booleans: each starts at 0 and can hold any value,
        ''' and CBool turns every nonzero value, such as 2 or -1, into True.
        ''' </summary>
        Private _enableBoundaryPlot As Integer
        Private _enableSpendingPlot As Integer
        Private _simulationFlag As Integer
        Private _enableEfficacyPlot As Integer
        Private _enableAlphaPlot As Integer
        Private _enableBetaPlot As Integer
        Private _enableTimePlot As Integer
        Private _enableHazardPlot As Integer
        Private _enableSampleSizePlot As Integer
        Private _modeIndex As Integer
        Private _topBoundaryCount As Integer
        Private _topRulerCount As Integer
        Private _topSpendingCount As Integer
        Private _topFutilityCount As Integer
        Private _topEfficacyCount As Integer
        Private _topAlphaCount As Integer
        Private _topBetaCount As Integer
        Private _loopBoundaryCount As Integer
        Private _loopRulerCount As Integer
        Private _loopSpendingCount As Integer
        Private _loopFutilityCount As Integer
        Private _loopEfficacyCount As Integer
        Private _loopAlphaCount As Integer
        Private _cursorIndex As Integer
        Private _loopBetaCount As Integer
        Private _loopTimeCount As Integer
        Private _loopHazardCount As Integer
        Private _loopSampleSizeCount As Integer
        ''' <summary>
        ''' Holds ScatterPlotType elements; ActualTimes() and _yValues() below are separate Double
        ''' arrays whose lengths are not tied to this array or to each other by their declarations.
        ''' </summary>
        Private _scatterPlots() As Reporting.LegendStructures.ScatterPlotType
        Private ActualTimes() As Double
        Private _yValues() As Double
        Private _axisIndex As Integer
        Private _axisMinValue As Reporting.Values.ValueType
        Private _currentStage As Integer
        Private _summaryText As String
        Private TimeScale As Double
        Private _axisUnit As String
        Private _axisFormat As String
        Private _dataObject As Object
        Private _dataScale As Double
        Private _dataIndex As Integer
        Private _dataCount As Integer
        Private _tableObject As Object
        Private _chartObject As Object
        Private _graphObject As Object
        Private _reportObject As Object
        Private _resultObject As Object
        Private _summaryObject As Object
        Private _detailObject As Object
        Private _noteObject As Object
        Private _previewObject As Object
        Private _pageNumber As Integer
        Private _minimumValue As Reporting.Values.ValueType
        Private _maximumValue As Reporting.Values.ValueType
        Private _resolutionCount As Integer
        Private _targetValue As Reporting.Values.ValueType
        Private _baselineValue As Reporting.Values.ValueType
        Private _labelIndex As Integer
        Private VariableLabelCode As Integer
        ''' <summary>
        ''' _firstObject through _tenthObject, like every Object field here, can hold any type; a
        ''' value type stored in one is boxed, and reading it back needs a cast or conversion to
        ''' that type.
        ''' </summary>
        Private _firstObject As Object
        Private _secondObject As Object
        Private _thirdObject As Object
        Private _fourthObject As Object
        Private _fifthObject As Object
        Private _sixthObject As Object
        Private _seventhObject As Object
        Private _eighthObject As Object
        Private _ninthObject As Object
        Private _tenthObject As Object
        Private _wordingText As String
        Private _memoText As String
        Private _headingText As String
        Private _bodyText As String
        Private _captionLine As String
        Private _noteText As String
        Private _cacheObject As Object
        Private _bufferObject As Object
        Private _stateObject As Object
        Private _configObject As Object
        Private _settingsObject As Object
        Private _holderObject As Object
        Private _seriesIndex As Integer
        Private _seriesCount As Integer
        Private _legendIndex As Integer  'this variable holds the type of solution.
        Private _hoverIndex As Integer
        Private _selectIndex As Integer
        Private _dragIndex As Integer
        Private _dropIndex As Integer
        Private _clickIndex As Integer
        Private _scrollStep As Integer
        Private _keyCode As Integer
        Private _modifierCode As Integer
        Private _buttonCode As Integer
        Private _colorCode As Integer
        Private _labelLines() As String
        Private _captionLines() As String
        ''' <summary>
        ''' The scalars _stdDevValue and _weightValue sit beside the arrays _stdDevValues() and
        ''' _weightValues(); each pair differs only by the trailing s, and the members of a pair
        ''' never share storage.
        ''' </summary>
        Private _stdDevValue As Double
        Private _stdDevValues() As Double
        Private _weightValue As Double
        Private _weightValues() As Double
        Private _nameList() As String
        Private _codeList() As String
        Private _scratchObject As Object
        Private _emptyObject As Object
        Private _placeholderObject As Object
        Private _tempIndex As Integer
        Private _tempText As String
        ''' <summary>
        ''' Three more FactorType arrays beside _factorList, _secondFactorList, _outcomeFactors and
        ''' _factorChoices. Arrays are reference types, so assigning one of these fields to another
        ''' copies only the reference, and both fields then see the same elements.
        ''' </summary>
        Private _factorRows() As Reporting.Factors.FactorType
        Private _factorColumns() As Reporting.Factors.FactorType
        Private _factorLevels() As Reporting.Factors.FactorType
        Private _titlePrefix As String
        Private _titleSuffix As String
        ''' <summary>
        ''' A Double, while SimulationSeed and _seedValue are Integers; passing it through CInt
        ''' rounds to the nearest integer with halves going to even (2.5 becomes 2, 3.5 becomes 4),
        ''' and throws OverflowException outside the Integer range.
        ''' </summary>
        Private _randomSeed As Double
        ''' <summary>
        ''' Starts as False when the object is constructed, because Boolean fields default to False.
        ''' </summary>
        Private _seedWasGenerated As Boolean
    End Class 'GSOneSurvSM
End Namespace
