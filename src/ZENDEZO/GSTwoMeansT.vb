' Declares private state and nothing else. The only method is a parameterless constructor that
' assigns nothing, so no field is read, written or checked here, and no call order is required.
' The fields mix numeric settings, format and label strings, stage-indexed and group-indexed
' arrays, counters, Integer switches and late-bound Object slots, some typed from the imported
' Reporting namespaces. Option Strict Off allows implicit narrowing conversions and late binding,
' so a type mismatch in code using these fields shows up only at run time.
Option Strict Off
Option Explicit On

Imports RENLEVO
Imports RENLEVO.Statistics
Imports RENLEVO.DataManipulation
Imports VB = Microsoft.VisualBasic

Namespace ZENDEZO
Partial Public NotInheritable Class GSTwoMeansT
    ''' <summary>
    ''' Holds the working state of the two-means group-sequential procedure. NotInheritable, so the
    ''' state cannot be extended by a subclass.
    ''' </summary>
    Private _accumulatedValue As Double
    Private _reportTitle As String
    Private _reportSubtitle As String
    ''' <summary>
    ''' _power starts at 0, and no range such as 0 to 1 is enforced on it here; the same holds for
    ''' _boundaryAlpha and _betaLevel further down.
    ''' </summary>
    Private _power As Double
    Private _outputFileName As String
    ''' <summary>
    ''' Both group arrays start as Nothing, and nothing here ties their lengths together. Code that
    ''' reads them in pairs has to check each length itself.
    ''' </summary>
    Private _groupOneValues As Double()
    Private _groupTwoValues As Double()
    ''' <summary>
    ''' _groupCount starts at 0 and is not derived from either group array, so it can disagree with
    ''' their lengths unless whoever sets the arrays also sets it.
    ''' </summary>
    Private _groupCount As Integer
    Private _meanDifference As Double
    ''' <summary>
    ''' Stage-indexed arrays start as Nothing, and no stage count is enforced against their lengths
    ''' here.
    ''' </summary>
    Private StageIndexMap As Integer()
    Private _lowerBounds As Double()
    Private _upperBounds As Double()
    Private _stdDevs As Double()
    Private _meanEstimates As Double()
    Private _reportMode As Integer
    Private BreakParams As Reporting.Reporting2.BreakParmType
    Private _factors As Reporting.Factors.FactorType()
    ''' <summary>
    ''' A two-dimensional Object array that stays Nothing until it is sized with ReDim or assigned;
    ''' after that, both bounds must be respected, since reading past either one throws
    ''' IndexOutOfRangeException.
    ''' </summary>
    Private _cellValues As Object(,)
    Private _rowCode As Integer
    Private _groupOneCode As Integer
    Private _groupTwoCode As Integer
    Private _boundaryAlpha As Double
    Private _betaLevel As Double
    Private _studyTitle As String
    ''' <summary>
    ''' _precisionDigits and _iterationLimit start at 0, and nothing here sets a minimum, so code
    ''' that relies on a positive count must assign one first.
    ''' </summary>
    Private _precisionDigits As Integer
    Private _iterationLimit As Integer
    Private _yAxisLabel As String
    Private _meanFormat As String
    Private _chartHeading As String
    Private _stdDevFormat As String
    Private _exportPath As String
    Private _dfFormat As String
    Private _nFormat As String
    Private MaxValFormat As String
    Private ValFormat As String
    Private PowerFormat As String
    Private _resultText As String
    Private _errorMessage As String
    Private _percentFormat As String
    Private _localeName As String
    Private _fileHeader As String
    Private _fileFooter As String
    Private _labelPrefix As String
    ''' <summary>
    ''' _panelForm stays Nothing until a PanelFrm is assigned, and member access before then throws
    ''' NullReferenceException.
    ''' </summary>
    Private _panelForm As PanelFrm
    Private _groupIndices As Integer()
    Private _subjects As Reporting.GroupSequentialPlotSetup.GSSubjectType()
    Private _groupSequential As Reporting.GroupSequentialPlotSetup.GroupSequentialType
    Private _meanType As Reporting.GroupSequentialModule.GSMeanType
    Private _factorLevels As Reporting.Factors.FactorType()
    Private _dataSetName As String
    Private _variableName As String
    Private _report As Reporting.Reporting2.HeType
    ''' <summary>
    ''' The tolerance and epsilon start at 0 and no positive value is enforced here.
    ''' </summary>
    Private _tolerance As Double
    Private _minimumSample As Integer
    Private _boxPlotStructure As Reporting.LegendDrawing.BoxPlotInStructure
    Private _inputType As Enums._InputType
    Private _levelIndex As Integer
    Private _stageIndex As Integer
    ''' <summary>
    ''' TopStageCount, CurrentStage and MaxStageIndex all start at 0, and no ordering between them
    ''' is kept here, for example CurrentStage staying at or below TopStageCount.
    ''' </summary>
    Private TopStageCount As Integer
    Private CurrentStage As Integer
    Private _dimension As Integer
    Private MaxStageIndex As Integer
    Private _appliedStage As Integer
    Private _timeScale As Double
    Private _lowerLimit As Integer
    Private _valueOne As Reporting.Values.ValueType
    Private _factorVarNo As Integer
    Private _sortOrder As String
    Private _looks As Reporting.GroupSequentialModule.LookType()
    Private _factorsRef As Reporting.Factors.FactorType()
    Private _tempFilePath As String
    Private _projectName As String
    Private _authorName As String
    Private _lineWidth As Integer
    Private _epsilon As Double
    Private _fontSize As Integer
    Private _marginLeft As Integer
    Private _maxRow As Integer
    Private _simulationCount As Integer
    Private _gridColumns As Integer
    Private _panelObjects As Reporting.Reporting2.PanelObjType()
    ''' <summary>
    ''' RowBuffer is a one-dimensional Object array, so its elements are late-bound like the Object
    ''' fields below, and it needs a size before it is indexed.
    ''' </summary>
    Private RowBuffer As Object()
    Private _decimalPlaces As Integer
    Private _outputOne As String
    Private _outputTwo As String
    Private _criticalValue As Double
    Private _rowIndex As Integer
    Private _pageHeight As Integer
    Private _pageCount As Integer
    Private PageTitles As String()
    Private _rulers As Reporting.Reporting2.RulerType()
    Private CurrentPage As Integer
    Private SectionLists As Reporting.Reporting2.SectionListType()
    Private _sectionIndex As Integer
    Private _sectionCount As Integer
    Private _seriesIndex As Integer
    Private _seriesCount As Integer
    Private _tickCount As Integer
    Private _tickInterval As Integer
    Private _labelFontSize As Integer
    Private _labelAngle As Integer
    Private _legendPosition As Integer
    Private _legendColumns As Integer
    Private _axisDigits As Integer
    Private _axisMinimum As Integer
    Private _axisMaximum As Integer
    Private _plotWidth As Integer
    Private _plotHeight As Integer
    Private _plotLeft As Integer
    Private _plotTop As Integer
    Private _plotBottom As Integer
    ''' <summary>
    ''' These output switches are Integers, not Booleans, and no set of allowed values is enforced;
    ''' under the language's conversion rules, any nonzero value such as 2 or -1 tests True in an
    ''' If, and only 0 tests False.
    ''' </summary>
    Private HasBreakOutput As Integer
    Private HasSummaryOutput As Integer
    Private HasPlotOutput As Integer
    Private SimulationFlag As Integer
    Private HasTrendOutput As Integer
    Private HasBoundaryOutput As Integer
    Private HasPowerOutput As Integer
    Private HasEffectOutput As Integer
    Private HasSpendingOutput As Integer
    Private HasCurveOutput As Integer
    Private _outlierCount As Integer
    ''' <summary>
    ''' The Final and Interim counters all start at 0, and nothing here increments or resets them.
    ''' </summary>
    Private FinalAlphaCount As Integer
    Private FinalBetaCount As Integer
    Private FinalPowerCount As Integer
    Private FinalSpendingCount As Integer
    Private FinalHazardCount As Integer
    Private FinalFutilityCount As Integer
    Private FinalTrendCount As Integer
    Private FinalCurveCount As Integer
    Private InterimAlphaCount As Integer
    Private InterimBetaCount As Integer
    Private InterimPowerCount As Integer
    Private InterimSpendingCount As Integer
    Private InterimHazardCount As Integer
    Private InterimFutilityCount As Integer
    Private InterimTrendCount As Integer
    ''' <summary>
    ''' _opacityPercent sits among the counters, but no 0 to 100 range is enforced on it here.
    ''' </summary>
    Private _opacityPercent As Integer
    Private InterimCurveCount As Integer
    Private InterimEffectCount As Integer
    Private InterimBoundaryCount As Integer
    Private InterimRangeCount As Integer
    Private _scatterPlots As Reporting.LegendStructures.ScatterPlotType()
    Private _scatterTitle As String
    Private _scatterLabel As String
    Private _scatterSource As Object
    Private _scatterWeight As Double
    Private _factorIndex As Integer
    Private _scatterIndex As Integer
    ''' <summary>
    ''' Under Option Strict Off, member access on these Object fields binds at run time. A wrong
    ''' type or a Nothing value fails only when the line runs, not at compile time.
    ''' </summary>
    Private _pendingValue As Object
    Private _selectedValue As Object
    Private _defaultValue As Object
    Private _currentValue2 As Object
    Private _previousValue As Object
    Private _minimumValue As Object
    Private _maximumValue As Object
    Private _rawValue As Object
    Private _displayValue As Object
    Private _dataCount As Integer
    Private _groupValue As Reporting.Values.ValueType
    Private _maxValueType As Reporting.Values.ValueType
    Private _lookIndex As Integer
    Private _leftValueType As Reporting.Values.ValueType
    Private _rightValueType As Reporting.Values.ValueType
    Private _fontWeight As Integer
    Private _factorPosition As Integer
    Private _gridValue As Object
    Private _axisValue As Object
    Private _labelValue As Object
    Private _tooltipValue As Object
    Private _legendValue As Object
    Private _seriesValue As Object
    Private _categoryValue As Object
    Private _footerValue As Object
    Private _headerValue As Object
    Private _cellValue As Object
    Private _prefix As String
    Private _labelOne As String
    Private _labelTwo As String
    Private _cellNote As String
    Private _tagValue As Object
    Private _linkTarget As Object
    Private _bindingSource As Object
    Private _dataBinding As Object
    Private _resourceKey As Object
    Private _resourceValue As Object
    Private _resultCount As Integer
    Private _passCount As Integer
    Private _failCount As Integer
    Private _skipCount As Integer
    Private _warningCount As Integer
    Private _errorCount As Integer
    Private _retryCount As Integer
    ''' <summary>
    ''' _timeoutSeconds, _batchSize and _threadCount start at 0, and no lower bound is set here, so
    ''' any code that divides by or loops on them must assign a positive value first.
    ''' </summary>
    Private _timeoutSeconds As Integer
    Private _batchSize As Integer
    Private _threadCount As Integer
    Private _progressPercent As Integer
    ''' <summary>
    ''' As an Integer count of milliseconds, _elapsedMillis holds at most 2,147,483,647, about 24.8
    ''' days; with VB's default overflow checking, adding past that throws OverflowException instead
    ''' of wrapping.
    ''' </summary>
    Private _elapsedMillis As Integer
    Private _startYear As Integer
    Private _rowLabels As String()
    Private _columnLabels As String()
    Private _sampleMean As Double
    ''' <summary>
    ''' _sampleMeans and _varianceValues are separate arrays with no enforced common length, so code
    ''' that pairs a mean with its variance by index must check both lengths.
    ''' </summary>
    Private _sampleMeans As Double()
    Private _pooledVariance As Double
    Private _varianceValues As Double()
    ''' <summary>
    ''' The two level-name arrays start as Nothing, and their lengths are not tied to the group
    ''' arrays or to _groupCount.
    ''' </summary>
    Private _levelNames1 As String()
    Private _levelNames2 As String()
    Private _currentValue As Object
    Private _sequenceIndex As Integer
    Private SecondLineText As String
    ''' <summary>
    ''' If this field is filled by plain assignment from _factors, _factorLevels or _factorsRef,
    ''' both names refer to one array, so changing an element through one shows through the other;
    ''' only an explicit copy such as Clone gives separate array slots.
    ''' </summary>
    Private _factorsCopy As Reporting.Factors.FactorType()
    ''' <summary>
    ''' _randomSeed starts at 0, and nothing here generates or stores a seed in it.
    ''' </summary>
    Private _randomSeed As Double
    ''' <summary>
    ''' Starts False, and nothing here sets it.
    ''' </summary>
    Private _seedWasGenerated As Boolean

    ''' <summary>
    ''' The constructor sets nothing, so every field keeps its type's default: 0 for numbers, False
    ''' for Booleans, and Nothing for strings, arrays, structures' reference members and Object
    ''' fields. Each array must be assigned before it is indexed or sized, or a
    ''' NullReferenceException follows.
    ''' </summary>
    Public Sub New()
    End Sub
End Class
End Namespace
