' Holds the private state of a class that cannot be inherited: numeric settings, text, numeric
' arrays, report and factor structures, and untyped object slots, with no methods or initializers
' here. Every field starts at its language default: zero for numeric and enum fields, False for
' the Boolean, and Nothing for strings, arrays and Object fields. Code that reads an array or
' string must therefore assign it first. Because each field is Private, only code inside this
' class can read or change it.
Namespace ZENDEZO
Partial Public NotInheritable Class GSTwoSurv
Private Precision As Integer
Private Tolerance As Double
Private Increment As Double
Private AccumulatedValue As Double
Private TitleText As String
Private SubtitleText As String
Private Weight As Double
Private LabelText As String
''' <summary>
''' Arrays declared with empty parentheses and no bounds stay Nothing until a ReDim or an assignment
''' gives them storage, so indexing or reading Length before then throws a NullReferenceException.
''' </summary>
Private TimePoints() As Double
Private SurvivalRates() As Double
Private Events As Integer
Private Boundary As Double
Private ZTypes() As Integer
''' <summary>
''' These four arrays are separate, and nothing here sizes them together or ties their lengths to
''' each other, so code that walks them in parallel has to dimension each one itself.
''' </summary>
Private Estimates() As Double
Private StandardErrors() As Double
Private UpperBounds() As Double
Private LowerBounds() As Double
Private _hideDetails As Integer
''' <summary>
''' The Global prefix makes the name resolve from the root namespace, so it still works even if a
''' Reporting name is declared inside ZENDEZO.
''' </summary>
Private BreakParams As Global.Reporting.Reporting2.BreakParmType
Private _factors() As Global.Reporting.Factors.FactorType
''' <summary>
''' A two-dimensional Object array is Nothing until dimensioned with two bounds, for example ReDim
''' _factorCodes(2, 3), which gives 3 by 4 cells. Value types stored in it are boxed.
''' </summary>
Private _factorCodes As Object(,)
Private _groupIndexA As Integer
Private _groupLevelA As Integer
Private _groupIndexB As Integer
Private _breakParmsB As Global.Reporting.Reporting2.BreakParmType
Private _factorsB() As Global.Reporting.Factors.FactorType
Private _factorCodesB As Object(,)
Private _levelA As Integer
Private _controlLevel As Integer
Private _treatmentLevel As Integer
Private Threshold As Double
Private Tolerance2 As Double
Private _studyTitle As String
Private PageWidth As Integer
Private PageHeight As Integer
Private XAxisLabel As String
Private ValueFormat As String
Private FooterText As String
Private HeaderText As String
Private NoteText As String
Private CountFormat As String
Private InfoFormat As String
Private PropsFormat As String
Private ReportTitle As String
Private AccumulatedFormat As String
Private UnitText As String
Private ColorName As String
Private _ciFormat As String
Private ExportPath As String
Private LineCount As Integer
Private _rowValueB As Global.Reporting.Values.ValueType
Private _eventsA() As Double
Private _eventsB() As Double
Private TempPath As String
Private ModelName As String
Private OutputPath As String
Private PanelForm As PanelFrm
Private SubjectIds() As Integer
Private Subjects() As Global.Reporting.GroupSequentialPlotSetup.GSSubjectType
Private GroupSeq As Global.Reporting.GroupSequentialPlotSetup.GroupSequentialType
Private _meanType As Global.Reporting.GroupSequentialModule.GSMeanType
Private ModelFactors() As Global.Reporting.Factors.FactorType
Private ResponseName As String
Private TreatmentName As String
Private ReportBuffer As Global.Reporting.Reporting2.HeType
Private Mean As Double
Private ObservationCount As Integer
Private BoxPlotSettings As Global.Reporting.LegendDrawing.BoxPlotInStructure
''' <summary>
''' An enum field starts at the underlying value 0 whether or not the enum names a member with that
''' value.
''' </summary>
Private InputKind As Enums._InputType
Private _analysisIndex As Integer
Private Column As Integer
Private CurrentLook As Integer
Private CurrentStage As Integer
Private LayerIndex As Integer
Private LastIndex As Integer
Private LabelCount As Integer
Private Scale As Double
Private Offset As Integer
Private SecondaryValue As Global.Reporting.Values.ValueType
Private FactorVarNo As Integer
Private Caption As String
Private Boundary1 As Double
Private Boundary2 As Double
Private _looks() As Global.Reporting.GroupSequentialModule.LookType
Private TreatmentFactors() As Global.Reporting.Factors.FactorType
Private DataSource As String
Private SourceName As String
Private Delimiter As String
Private RepeatCount As Integer
Private StartIndex As Integer
Private MissingValue As Double
Private Order As Integer
Private Index As Integer
Private _lastRowIndex As Integer
Private SimulationCount As Integer
Private Sequence As Integer
Private Position As Integer
Private Length As Integer
Private PanelObjects() As Global.Reporting.Reporting2.PanelObjType
Private RowValues() As Object
Private SortKey As Integer
Private Epsilon As Double
Private _alpha As Double
Private _reportA As String
Private _reportB As String
Private _power As Double
Private XMax As Double
Private ZName As String
Private Prefix As String
Private _currentRow As Integer
Private Rows As Integer
Private Depth As Integer
Private SectionTitles() As String
Private Rulers() As Global.Reporting.Reporting2.RulerType
Private SectionFlag As Integer
Private SectionLists() As Global.Reporting.Reporting2.SectionListType
Private Spacing As Integer
Private Padding As Integer
Private Margin As Integer
Private Gap As Integer
Private Top As Integer
Private Left As Integer
Private Bottom As Integer
Private Right As Integer
Private MinCount As Integer
Private MaxCount As Integer
''' <summary>
''' Brackets escape the reserved word Step. Unqualified uses must keep them, while a qualified use
''' such as Me.Step does not need them.
''' </summary>
Private [Step] As Integer
Private Pass As Integer
Private Fold As Integer
Private Segment As Integer
Private Bin As Integer
Private Cell As Integer
Private Tier As Integer
Private Cycle As Integer
''' <summary>
''' These display and plot flags are Integer rather than Boolean, so they can hold any integer, not
''' only 0 and 1, and each starts at 0.
''' </summary>
Private ShowBoundaries As Integer
Private ShowFutility As Integer
Private SimulationFlag As Integer
Private ShowSampleSize As Integer
Private ShowPower As Integer
Private ShowAlpha As Integer
Private ShowStopping As Integer
Private ShowConditionalPower As Integer
Private ShowNotes As Integer
Private Lag As Integer
Private TopBoundaryFlag As Integer
Private TopFutilityFlag As Integer
Private TopEffectSizeFlag As Integer
Private TopPowerFlag As Integer
Private TopAlphaFlag As Integer
Private TopStoppingFlag As Integer
Private TopNotesFlag As Integer
Private PlotBoundaryFlag As Integer
Private PlotFutilityFlag As Integer
Private PlotEffectSizeFlag As Integer
Private PlotSampleSizeFlag As Integer
Private PlotPowerFlag As Integer
Private PlotAlphaFlag As Integer
Private Hits As Integer
Private PlotStoppingFlag As Integer
Private PlotConditionalPowerFlag As Integer
Private PlotNotesFlag As Integer
Private PlotOtherFlag As Integer
Private ScatterPlots() As Global.Reporting.LegendStructures.ScatterPlotType
Private _observedTimes() As Double
Private Deviations() As Double
Private Sides As Integer
Private _rowValueA As Global.Reporting.Values.ValueType
Private _stageIndex As Integer
Private _summaryText As String
Private MaxTime As Double
''' <summary>
''' Alias is a reserved word in Visual Basic, so the field name is bracketed the same way as Step
''' above.
''' </summary>
Private [Alias] As String
Private Tag As String
''' <summary>
''' An Object field accepts a value of any type, and value types are boxed when stored. Reading it
''' back as a specific type needs a conversion that fails at run time if the stored type does not
''' match.
''' </summary>
Private Extra As Object
Private Bias As Double
Private _factorIndex As Integer
Private Limit As Integer
Private CachedObject As Object
Private PendingObject As Object
Private SavedObject As Object
Private ActiveObject As Object
Private DefaultObject As Object
Private SelectedObject As Object
Private ReferenceObject As Object
Private ScratchObject As Object
Private BaseObject As Object
Private _flagCode As Integer
Private _factorValue As Global.Reporting.Values.ValueType
Private UpperValue As Global.Reporting.Values.ValueType
Private Anchor As Integer
Private MeanValue As Global.Reporting.Values.ValueType
Private VarianceValue As Global.Reporting.Values.ValueType
Private Mode As Integer
Private VariableLabelSetting As Integer
Private ColorObject As Object
Private FontObject As Object
Private BrushObject As Object
Private PenObject As Object
Private AxisObject As Object
Private GridObject As Object
Private LabelObject As Object
Private TickObject As Object
Private LegendObject As Object
Private TitleObject As Object
Private _headerA As String
Private GroupLabel As String
Private StrataLabel As String
Private _footerA As String
Private _footerB As String
Private EventLabel As String
''' <summary>
''' Like the other Object slots, these start as Nothing, so member access on them before assignment
''' throws.
''' </summary>
Private ModelObject As Object
Private ResultObject As Object
Private StateObject As Object
Private CacheObject As Object
Private HolderObject As Object
Private StoreObject As Object
Private Alignment As Integer
Private Justification As Integer
Private Orientation As Integer
Private Direction As Integer
Private Rotation As Integer
Private Angle As Integer
Private Skew As Integer
Private Slant As Integer
Private Tilt As Integer
Private Pitch As Integer
Private Yaw As Integer
Private Roll As Integer
Private Zoom As Integer
''' <summary>
''' String arrays also start as Nothing rather than empty, so a loop bounded by UBound or Length
''' must guard against the unassigned case.
''' </summary>
Private ColumnHeaders() As String
Private RowHeaders() As String
Private Median As Double
Private Quantiles() As Double
Private Kurtosis As Double
Private Percentiles() As Double
Private _labelsA() As String
Private _labelsB() As String
Private _indicatorA As Object
Private _upperValue As Object
Private _lowerValue As Object
Private Revision As Integer
Private _codeA As String
''' <summary>
''' These factor arrays are declared independently of _factors and _factorsB, so assigning one does
''' not change the others.
''' </summary>
Private _factorsMain() As Global.Reporting.Factors.FactorType
Private _factorsPrimary() As Global.Reporting.Factors.FactorType
Private _factorsSecondary() As Global.Reporting.Factors.FactorType
Private ReportPrefix As String
Private ReportSuffix As String
''' <summary>
''' RandomSeed starts at 0.0 and SeedWasGenerated starts at False. Nothing in these declarations
''' sets either field from the other.
''' </summary>
Private RandomSeed As Double
Private SeedWasGenerated As Boolean
End Class
End Namespace
