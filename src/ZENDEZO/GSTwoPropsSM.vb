' Declares the private per-instance state of a sealed partial class in the ZENDEZO namespace:
' numeric parameters and counters, text labels and format strings, unsized arrays, untyped Object
' slots, and values of types from the Reporting namespace. No behavior is declared here. Because
' the class is partial, every member in any of its partial declarations reads and writes these
' same fields on each instance. Option Strict Off lets that code assign them with implicit
' narrowing conversions and call members of the Object-typed fields through late binding that is
' resolved at run time.
Option Strict Off
Option Explicit On

Namespace ZENDEZO
Partial Public NotInheritable Class GSTwoPropsSM
#Region "Class Level Declarations"
    Private _baseValue As Double
    Private ReportTitle As String
    Private SubjectLabel As String
    Private Power As Double
    Private TreatmentLabel As String
    ''' <summary>
    ''' Array fields declared with empty parentheses and no bounds start as Nothing. They must be
    ''' ReDim'd or assigned before any element is indexed, and calling UBound on one that is still
    ''' Nothing throws.
    ''' </summary>
    Private GroupOneRates() As Double
    Private GroupTwoRates() As Double
    Private MaxIterations As Integer
    Private Tolerance As Double
    Private ZTypes() As Integer
    Private ProbabilityBounds() As Double
    Private BoundaryValuesA() As Double
    Private BoundaryValuesB() As Double
    Private InformationFractions() As Double
    Private OutputMode As Integer
    Private _breakParams As Reporting.Reporting2.BreakParmType
    Private Factors() As Reporting.Factors.FactorType
    ''' <summary>
    ''' Two-dimensional grid with Object elements, so each cell can hold a value of any type, boxed
    ''' if it is a value type. Under Option Strict Off, reading a cell into a typed variable
    ''' converts at run time and throws InvalidCastException when the stored value cannot convert.
    ''' </summary>
    Private ResultGrid(,) As Object
    Private RowIndex As Integer
    Private ColumnIndex As Integer
    Private SelectedStage As Integer
    ''' <summary>
    ''' Declared with the same types as _breakParams, Factors and ResultGrid, so values can be
    ''' assigned across each pair. Arrays are reference types, so assigning one array field to
    ''' another makes both names refer to the same array.
    ''' </summary>
    Private PendingBreakParameters As Reporting.Reporting2.BreakParmType
    Private PendingFactors() As Reporting.Factors.FactorType
    Private PendingResultGrid(,) As Object
    Private TotalSampleSize As Integer
    Private EnrollmentCount As Integer
    Private DropoutCount As Integer
    Private LowerLimit As Double
    Private UpperLimit As Double
    Private ReportLabel As String
    Private DecimalPlaces As Integer
    Private FontSize As Integer
    Private XAxisLabel As String
    Private NumberFormat As String
    Private FooterText As String
    Private HeaderText As String
    Private LegendText As String
    Private _meanFormat As String
    Private _deltaFormat As String
    Private _propsFormat As String
    Private _powerFormat As String
    Private Comment As String
    Private ConclusionText As String
    Private PercentFormat As String
    Private SummaryText As String
    Private FormulaText As String
    Private DateLabel As String
    Private AuthorName As String
    Private SubjectIndex As Integer
    ''' <summary>
    ''' The qualified name resolves to the type in the Reporting namespace, not to System.ValueType.
    ''' GammaValue, DeltaValue, EpsilonValue, ZetaValue and BetaValue share this type.
    ''' </summary>
    Private AlphaValue As Reporting.Values.ValueType
    Private SpendingIndex As Integer
    Private SecondaryFactors() As Reporting.Factors.FactorType
    Private _panelForm As PanelFrm
    Private StageSizes() As Integer
    Private Subjects() As Reporting.GroupSequentialPlotSetup.GSSubjectType
    Private Design As Reporting.GroupSequentialPlotSetup.GroupSequentialType
    Private _meanType As Reporting.GroupSequentialModule.GSMeanType
    Private FactorLevels() As Reporting.Factors.FactorType
    Private ReferenceLabel As String
    Private SecondaryLabel As String
    Private Report As Reporting.Reporting2.HeType
    Private EffectSize As Double
    Private MaxStages As Integer
    Private PlotStructure As Reporting.LegendDrawing.BoxPlotInStructure
    ''' <summary>
    ''' Enum fields start at the underlying value 0, which may not match any named member of the
    ''' enum.
    ''' </summary>
    Private InputMode As Enums._InputType
    Private WidthPixels As Integer
    Private HeightPixels As Integer
    Private _finalStage As Integer
    ''' <summary>
    ''' Separate storage from StageCount despite the similar spelling. Visual Basic names ignore
    ''' case, but the leading underscore makes them different identifiers. _pageNumber and
    ''' PageNumber form a pair in the same way.
    ''' </summary>
    Private _stageCount As Integer
    Private MarginTop As Integer
    Private StageCount As Integer
    Private AxisTickCount As Integer
    Private StepSize As Double
    Private LabelOffset As Integer
    Private BetaValue As Reporting.Values.ValueType
    Private FactorVarNo As Integer
    Private StatusText As String
    Private _looks() As Reporting.GroupSequentialModule.LookType
    Private TertiaryFactors() As Reporting.Factors.FactorType
    Private ScaleLabel As String
    Private LabelFormat As String
    Private TitleFormat As String
    Private SeriesCount As Integer
    Private MissingValue As Double
    Private MinimumIndex As Integer
    Private MaximumIndex As Integer
    Private GridLines As Integer
    Private SimulationCount As Integer
    Private LineWidth As Integer
    Private _panelObjects() As Reporting.Reporting2.PanelObjType
    Private RowValues() As Object
    Private OrderIndex As Integer
    Private ProtocolName As String
    Private SponsorName As String
    Private DropoutRate As Double
    Private VersionLabel As String
    Private ProjectCode As String
    Private RoundingDigits As Integer
    Private PageNumber As Integer
    Private LineNumber As Integer
    Private _sectionTitles() As String
    Private RulerSettings() As Reporting.Reporting2.RulerType
    Private _pageNumber As Integer
    Private _sectionLists() As Reporting.Reporting2.SectionListType
    Private SectionIndex As Integer
    Private ColorIndex As Integer
    Private FontIndex As Integer
    Private ShadeIndex As Integer
    Private BorderWidth As Integer
    Private LineStyle As Integer
    Private FillIndex As Integer
    Private MarkerIndex As Integer
    Private AxisIndex As Integer
    Private GridIndex As Integer
    Private LabelIndex As Integer
    Private TickIndex As Integer
    Private PrecisionDigits As Integer
    Private RepeatCount As Integer
    Private IterationCount As Integer
    Private CycleCount As Integer
    Private OffsetX As Integer
    Private OffsetY As Integer
    ''' <summary>
    ''' Declared as Integer, not Boolean. A test such as If _includeHeader Then relies on the
    ''' implicit conversion in which zero is False and any nonzero value, including 1 or -1, is
    ''' True. The _title and _repeat fields below follow the same pattern.
    ''' </summary>
    Private _includeHeader As Integer
    Private _includeSummary As Integer
    Private _simulationFlag As Integer
    Private _includeCurves As Integer
    Private _includeTables As Integer
    Private _includeNotes As Integer
    Private _includeAppendix As Integer
    Private _includeLegend As Integer
    Private _includeAxes As Integer
    Private ScrollPosition As Integer
    Private _titleHeaderFlag As Integer
    Private _titleRulerFlag As Integer
    Private _titleTableFlag As Integer
    Private _titleCurveFlag As Integer
    Private _titleNoteFlag As Integer
    Private _titleAppendixFlag As Integer
    Private _titleLegendFlag As Integer
    Private _repeatHeaderFlag As Integer
    Private _repeatRulerFlag As Integer
    Private _repeatTableFlag As Integer
    Private _repeatDetailFlag As Integer
    Private _repeatCurveFlag As Integer
    Private _repeatNoteFlag As Integer
    Private ReadOrder As Integer
    Private _repeatAppendixFlag As Integer
    Private _repeatLegendFlag As Integer
    Private _repeatAxisFlag As Integer
    Private _repeatGridFlag As Integer
    Private ScatterPlots() As Reporting.LegendStructures.ScatterPlotType
    Private LabelOne As String
    Private LabelTwo As String
    ''' <summary>
    ''' Object fields start as Nothing. A late-bound member call on one of them before it is
    ''' assigned throws NullReferenceException at run time rather than failing at compile time.
    ''' </summary>
    Private CurrentValue As Object
    Private ThresholdValue As Double
    Private Attempts As Integer
    Private Retries As Integer
    Private ValueOne As Object
    Private ValueTwo As Object
    Private ValueThree As Object
    Private ValueFour As Object
    Private ValueFive As Object
    Private ValueSix As Object
    Private ValueSeven As Object
    Private ValueEight As Object
    Private ValueNine As Object
    Private CounterA As Integer
    Private GammaValue As Reporting.Values.ValueType
    Private DeltaValue As Reporting.Values.ValueType
    Private CounterB As Integer
    Private EpsilonValue As Reporting.Values.ValueType
    Private ZetaValue As Reporting.Values.ValueType
    Private CounterC As Integer
    Private VariableLabels As Integer
    ''' <summary>
    ''' These untyped slots take any value. Their members are resolved only at run time under Option
    ''' Strict Off, so a type mismatch appears as an exception when the code runs, not as a compile
    ''' error.
    ''' </summary>
    Private ObjectA As Object
    Private ObjectB As Object
    Private ObjectC As Object
    Private ObjectD As Object
    Private ObjectE As Object
    Private ObjectF As Object
    Private ObjectG As Object
    Private ObjectH As Object
    Private ObjectI As Object
    Private ObjectJ As Object
    Private TextA As String
    Private TextB As String
    Private TextC As String
    Private TextD As String
    Private ObjectK As Object
    Private ObjectL As Object
    Private ObjectM As Object
    Private ObjectN As Object
    Private ObjectO As Object
    Private ObjectP As Object
    Private CounterE As Integer
    Private CounterF As Integer
    Private CounterG As Integer
    Private CounterH As Integer
    Private CounterI As Integer
    Private CounterJ As Integer
    Private CounterK As Integer
    Private CounterL As Integer
    Private CounterM As Integer
    Private CounterN As Integer
    Private CounterO As Integer
    Private CounterP As Integer
    Private CounterQ As Integer
    Private LabelsA() As String
    Private LabelsB() As String
    Private WeightA As Double
    Private WeightsA() As Double
    Private WeightB As Double
    Private WeightsB() As Double
    Private NamesA() As String
    Private NamesB() As String
    Private ExtraObject As Object
    Private ExtraCount As Integer
    Private _line1bText As String
    Private ExtraFactors() As Reporting.Factors.FactorType
    ''' <summary>
    ''' Starts at 0 for each new instance, while SeedWasGenerated starts False. That default pair is
    ''' what the code sees before anything writes either field.
    ''' </summary>
    Private RandomSeed As Double
    Private SeedWasGenerated As Boolean
#End Region

End Class
End Namespace
