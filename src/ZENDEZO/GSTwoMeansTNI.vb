' Holds the private state of a sealed, partial class and nothing else: numeric settings, arrays of
' doubles and integers, format and label strings, layout counters, flag integers, and untyped
' object slots. None of the fields has an initializer, so each starts at its type's default: 0 for
' Integer and Double fields, False for the Boolean, and Nothing for strings, arrays and Object
' fields. Every field is declared with Dim at class level, which makes it private to the class.
' Being NotInheritable, the class cannot be derived from.
Namespace ZENDEZO
Partial Public NotInheritable Class GSTwoMeansTNI


#Region " Private Variables "
    ''' <summary>
    ''' Starts at 0.0, so any comparison against it before the first assignment is a comparison
    ''' against zero.
    ''' </summary>
    Dim _previousValue As Double
    Dim TitleText As String
    Dim SubtitleText As String
    Dim Power As Double
    Dim Label As String
    ''' <summary>
    ''' This is the first of several arrays declared without bounds; each is Nothing until it is
    ''' assigned or ReDim'd, and indexing it or reading its Length before then throws a
    ''' NullReferenceException.
    ''' </summary>
    Dim InformationFractions() As Double
    Dim BoundaryValues() As Double
    ''' <summary>
    ''' NumberOfLooks is a separate Integer, and nothing in these declarations ties it to the
    ''' lengths of the arrays around it, so it and their bounds must be set consistently.
    ''' </summary>
    Dim NumberOfLooks As Integer
    Dim EffectSize As Double
    Dim CrossingFlags() As Integer
    Dim UpperBounds() As Double
    Dim LowerBounds() As Double
    Dim SpendingValues() As Double
    Dim Probabilities() As Double
    ''' <summary>
    ''' Starts at 0, so 0 is the mode in effect until some other value is assigned.
    ''' </summary>
    Dim _outputMode As Integer
    Dim _breakParams As Reporting.Reporting2.BreakParmType
    Dim _factors() As Reporting.Factors.FactorType
    Dim _rowStatus As Integer
    Dim _group1Code As Integer
    Dim _group2Code As Integer
    Dim MeanOne As Double
    Dim MeanTwo As Double
    Dim _analysisLabel As String
    Dim Decimals As Integer
    Dim Precision As Integer
    Dim Description As String
    Dim _diffFormat As String
    Dim YAxisTitle As String
    Dim _stdDevFormat As String
    Dim Header As String
    Dim _dfFormat As String
    Dim _countFormat As String
    Dim _formatPattern As String
    Dim _propsFormat As String
    Dim _powerFormat As String
    Dim ResultSummary As String
    Dim ErrorMessage As String
    Dim _percentFormat As String
    Dim StatusText As String
    Dim FormulaText As String
    Dim NoteText As String
    Dim LegendText As String
    Dim _outputPanel As PanelFrm
    Dim GroupSizes() As Integer
    Dim _subjects() As Reporting.GroupSequentialPlotSetup.GSSubjectType
    Dim _groupSequential As Reporting.GroupSequentialPlotSetup.GroupSequentialType
    Dim _groupMeanType As Reporting.GroupSequentialModule.GSMeanType
    Dim GroupFactors() As Reporting.Factors.FactorType
    Dim FirstGroupName As String
    Dim SecondGroupName As String
    Dim _heType As Reporting.Reporting2.HeType
    Dim Significance As Double
    Dim Iterations As Integer
    Dim BoxPlotStructure As Reporting.LegendDrawing.BoxPlotInStructure
    Dim InputType As Enums._InputType
    Dim _currentGroup As Integer
    Dim SecondIndex As Integer
    Dim _baselineIndex As Integer
    Dim _currentStage As Integer
    Dim FifthIndex As Integer
    Dim StageCount As Integer
    Dim SeventhIndex As Integer
    Dim Ratio As Double
    Dim Count As Integer
    Dim _firstVar As Reporting.Values.ValueType
    Dim FactorVarNo As Integer
    Dim AxisLabel As String
    Dim _looks() As Reporting.GroupSequentialModule.LookType
    Dim _factorTerms() As Reporting.Factors.FactorType
    Dim FirstLabel As String
    Dim SecondLabel As String
    Dim ThirdLabel As String
    Dim Multiplier As Integer
    ''' <summary>
    ''' Starts at 0.0 like the other Double fields, so until it is assigned it cannot be told apart
    ''' from a real zero value.
    ''' </summary>
    Dim _missingMarker As Double
    Dim Total As Integer
    Dim Index As Integer
    Dim _rowCount As Integer
    Dim SimulationCount As Integer
    Dim Height As Integer
    Dim _panelObjects() As Reporting.Reporting2.PanelObjType
    ''' <summary>
    ''' Elements of an Object array are late bound, and value types stored in them are boxed; the
    ''' array itself is Nothing until allocated.
    ''' </summary>
    Dim _rowValues() As Object
    ''' <summary>
    ''' Seed is an Integer, while RandomSeed further down is a Double, and no declaration here links
    ''' the two.
    ''' </summary>
    Dim Seed As Integer
    Dim _outputLabel1 As String
    Dim _outputLabel2 As String
    Dim Scale As Double
    Dim _rowIndex As Integer
    Dim MarginTop As Integer
    Dim MarginRight As Integer
    Dim _sectionTitles() As String
    Dim Rulers() As Reporting.Reporting2.RulerType
    Dim _sectionCount As Integer
    Dim _sectionLists() As Reporting.Reporting2.SectionListType
    Dim SectionIndex As Integer
    Dim PageNumber As Integer
    Dim PageCount As Integer
    Dim LineCount As Integer
    Dim ColumnIndex As Integer
    Dim RowOffset As Integer
    Dim ColumnOffset As Integer
    Dim MinimumValue As Integer
    Dim MaximumValue As Integer
    Dim StepCount As Integer
    Dim TickCount As Integer
    Dim GridCount As Integer
    Dim SeriesCount As Integer
    Dim GroupCount As Integer
    Dim ItemCount As Integer
    Dim FactorCount As Integer
    Dim PlotCount As Integer
    Dim PointCount As Integer
    ''' <summary>
    ''' These presence markers are Integers rather than Booleans, so they start at 0 and can hold
    ''' values other than 0 and 1; a test for equality with 1 and a test for nonzero can therefore
    ''' disagree.
    ''' </summary>
    Dim _hasBreakSection As Integer
    Dim _hasSpendingRow As Integer
    Dim _hasFutilityRow As Integer
    Dim _simulationFlag As Integer
    Dim _hasPowerRow As Integer
    Dim _hasBoundaryRow As Integer
    Dim _hasSampleRow As Integer
    Dim _hasCumulativeRow As Integer
    Dim _hasStageRow As Integer
    Dim _hasSummaryRow As Integer
    Dim ColumnWidth As Integer
    ''' <summary>
    ''' Same Integer convention as the row markers above: 0 by default, with no range enforced by
    ''' the declaration.
    ''' </summary>
    Dim _hasSpendingTitle As Integer
    Dim _hasFutilityTitle As Integer
    Dim _hasPanelTitle As Integer
    Dim _hasAlphaTitle As Integer
    Dim _hasPowerTitle As Integer
    Dim _hasBoundaryTitle As Integer
    Dim _hasSampleTitle As Integer
    Dim _hasSummaryTitle As Integer
    Dim _hasSpendingStage As Integer
    Dim _hasFutilityStage As Integer
    Dim _hasPanelStage As Integer
    Dim _hasAlphaStage As Integer
    Dim _hasPowerStage As Integer
    Dim _hasBoundaryStage As Integer
    Dim _hasSampleStage As Integer
    Dim TargetIndex As Integer
    Dim _hasCumulativeStage As Integer
    Dim _hasStageSummary As Integer
    Dim _hasSummaryStage As Integer
    Dim _hasDetailStage As Integer
    Dim ScatterPlots() As Reporting.LegendStructures.ScatterPlotType
    Dim PlotTitle As String
    Dim PlotSubtitle As String
    ''' <summary>
    ''' CurrentValue and the numbered Object fields that follow are untyped, so member access on
    ''' them is resolved at run time, and they are Nothing until assigned.
    ''' </summary>
    Dim CurrentValue As Object
    Dim CriticalValue As Double
    Dim _factorIndex As Integer
    Dim SecondCount As Integer
    Dim FirstObject As Object
    Dim SecondObject As Object
    Dim ThirdObject As Object
    Dim FourthObject As Object
    Dim FifthObject As Object
    Dim SixthObject As Object
    Dim SeventhObject As Object
    Dim EighthObject As Object
    Dim NinthObject As Object
    Dim _levelIndex As Integer
    ''' <summary>
    ''' ValueType here is the type from Reporting.Values named in the declaration, not
    ''' System.ValueType; the same holds for the numbered ValueType fields below.
    ''' </summary>
    Dim _groupVar As Reporting.Values.ValueType
    Dim SecondValueType As Reporting.Values.ValueType
    Dim Level As Integer
    Dim ThirdValueType As Reporting.Values.ValueType
    Dim FourthValueType As Reporting.Values.ValueType
    Dim Mode As Integer
    Dim _variableLabels As Integer
    Dim FirstItem As Object
    Dim SecondItem As Object
    Dim ThirdItem As Object
    Dim FourthItem As Object
    Dim FifthItem As Object
    Dim SixthItem As Object
    Dim SeventhItem As Object
    Dim EighthItem As Object
    Dim NinthItem As Object
    Dim TenthItem As Object
    Dim _factorName2 As String
    Dim _labelSuffix1 As String
    Dim _labelSuffix2 As String
    Dim FourthNote As String
    ''' <summary>
    ''' The numbered result slots are Object as well, so any numeric value stored in them is boxed
    ''' and must be converted back before arithmetic.
    ''' </summary>
    Dim FirstResult As Object
    Dim SecondResult As Object
    Dim ThirdResult As Object
    Dim FourthResult As Object
    Dim FifthResult As Object
    Dim SixthResult As Object
    ''' <summary>
    ''' The numbered row and column Integers all start at 0, which is also a valid index, so an
    ''' unassigned one silently refers to the first position.
    ''' </summary>
    Dim FirstRow As Integer
    Dim SecondRow As Integer
    Dim ThirdRow As Integer
    Dim FourthRow As Integer
    Dim FifthRow As Integer
    Dim SixthRow As Integer
    Dim SeventhRow As Integer
    Dim EighthRow As Integer
    Dim NinthRow As Integer
    Dim TenthRow As Integer
    Dim FirstColumn As Integer
    Dim SecondColumn As Integer
    Dim ThirdColumn As Integer
    ''' <summary>
    ''' The name and series arrays start as Nothing and have no length relationship enforced between
    ''' the first and second of each pair.
    ''' </summary>
    Dim FirstNames() As String
    Dim SecondNames() As String
    Dim Median As Double
    Dim FirstSeries() As Double
    Dim Variance As Double
    Dim SecondSeries() As Double
    Dim _levelLabels1() As String
    Dim _levelLabels2() As String
    Dim _cellValue As Object
    Dim Ordinal As Integer
    Dim _breakLabel As String
    Dim _factorData() As Reporting.Factors.FactorType
    ''' <summary>
    ''' As a Double it defaults to 0.0; SeedWasGenerated below is declared separately, so nothing
    ''' here keeps the two in step.
    ''' </summary>
    Dim RandomSeed As Double
    ''' <summary>
    ''' SeedWasGenerated is False until something sets it.
    ''' </summary>
    Dim SeedWasGenerated As Boolean
#End Region

End Class
End Namespace
