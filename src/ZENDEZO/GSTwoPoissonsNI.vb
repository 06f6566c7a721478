' Holds the per-instance state of a NotInheritable partial class as Private fields: Double and
' Integer settings, strings, one-dimensional arrays, two two-dimensional Object grids, untyped
' Object slots, and values of types from the Reporting and Enums namespaces plus a PanelFrm
' reference. Only declarations appear here, so nothing in this code fixes an order of calls. The
' methods that read and write these fields set any such order. NotInheritable rules out
' subclasses. Partial lets other declarations of the same class share every field below.
Namespace ZENDEZO
Partial Public NotInheritable Class GSTwoPoissonsNI

	''' <summary>
	''' Every field here is Private and per instance, so only code inside this class, in any of its
	''' Partial files, can change them, and two instances never share state. None has an
	''' initializer: numbers start at zero, strings and objects at Nothing, and SeedWasGenerated at False.
	''' Code that divides by or loops up to a count before it is set must allow for zero.
	''' </summary>
	Private _runningTotal As Double
	Private TitleText As String
	Private LabelText As String
	Private Beta As Double
	Private NoteText As String
	''' <summary>
	''' Like every array field in this class, this one is declared without bounds, so it holds
	''' Nothing rather than an empty array. Reading Length throws NullReferenceException, and UBound
	''' throws ArgumentNullException, until an array is assigned or created with ReDim. Code that
	''' loops over it must check for Nothing first.
	''' </summary>
	Private Times() As Double
	Private Counts() As Double
	Private Stages As Integer
	Private Boundary As Double
	Private StageFlags() As Integer
	Private Weights() As Double
	Private Rates() As Double
	Private Scores() As Double
	Private Sizes() As Double
	Private _outputMode As Integer
	Private BreakParms As Reporting.Reporting2.BreakParmType
	Private Factors() As Reporting.Factors.FactorType
	''' <summary>
	''' This field is two-dimensional, so UBound needs a dimension argument, as in UBound(CellGrid,
	''' 2) for columns. ReDim Preserve can resize only the last dimension. Adding rows while keeping
	''' data therefore means copying into a new array. Its elements are Object, so each stored
	''' Double or Integer is boxed and needs converting when it is read back.
	''' </summary>
	Private CellGrid(,) As Object
	Private RowLimit As Integer
	Private ColumnCount As Integer
	Private PageCount As Integer
	Private BreakSetting As Reporting.Reporting2.BreakParmType
	Private FactorList() As Reporting.Factors.FactorType
	''' <summary>
	''' ValueGrid follows the same rules as CellGrid. ReDim Preserve may change only its second
	''' bound. Its elements are Object and hold boxed values.
	''' </summary>
	Private ValueGrid(,) As Object
	Private DecimalPlaces As Integer
	Private Precision As Integer
	Private Iterations As Integer
	Private LowerLimit As Double
	Private UpperLimit As Double
	Private _sampleName As String
	Private MinSize As Integer
	Private MaxSize As Integer
	Private HeaderText As String
	Private _formatPattern As String
	Private SubtitleText2 As String
	Private AxisTitle As String
	Private XAxisLabel As String
	Private YAxisLabel As String
	Private _maxValueFormat As String
	Private _ratioFormat As String
	Private _formatState As String
	Private DataSource As String
	Private ColorScheme As String
	Private _percentFormat As String
	Private Unit As String
	Private Category As String
	Private Caption As String
	Private Footnote As String
	Private TypeCode As Integer
	Private DefaultValue As Reporting.Values.ValueType
	Private Offset As Integer
	Private SecondaryFactors() As Reporting.Factors.FactorType
	Private PanelForm As PanelFrm
	Private SubjectIndices() As Integer
	Private Subjects() As Reporting.GroupSequentialPlotSetup.GSSubjectType
	Private GroupSequential As Reporting.GroupSequentialPlotSetup.GroupSequentialType
	Private _meanType As Reporting.GroupSequentialModule.GSMeanType
	Private TreatmentFactors() As Reporting.Factors.FactorType
	Private ProjectName As String
	Private Description As String
	Private _outputState As Reporting.Reporting2.HeType
	Private Threshold As Double
	Private RunCount As Integer
	Private BoxPlotInput As Reporting.LegendDrawing.BoxPlotInStructure
	''' <summary>
	''' An enum field starts at the underlying value 0, whichever member, if any, has that value. A
	''' Select Case over this field should allow for 0 until the field is assigned.
	''' </summary>
	Private InputMode As Enums._InputType
	Private ChartWidth As Integer
	Private ChartHeight As Integer
	Private MaxIterations As Integer
	Private CurrentStage As Integer
	Private MarginTop As Integer
	Private MaxStage As Integer
	Private GridLines As Integer
	Private Tolerance As Double
	Private PrecisionDigits As Integer
	Private MinValue As Reporting.Values.ValueType
	Private FactorVarNo As Integer
	Private Formula As String
	Private _looks() As Reporting.GroupSequentialModule.LookType
	Private CovariateFactors() As Reporting.Factors.FactorType
	Private Language As String
	Private Separator As String
	Private Tag As String
	Private Priority As Integer
	Private MissingMarker As Double
	Private ItemCount As Integer
	Private RevisionNumber As Integer
	Private Retries As Integer
	Private SimulationCount As Integer
	Private Flags As Integer
	Private PanelObjects() As Reporting.Reporting2.PanelObjType
	''' <summary>
	''' Object() accepts values of any type. Value types are boxed on the way in. Under Option
	''' Strict On, each element must be explicitly converted, for example with CDbl or CType, before
	''' it is used as a number.
	''' </summary>
	Private _rowValues As Object()
	Private Mode As Integer
	''' <summary>
	''' The brackets make the reserved word Alias usable as a field name. Unqualified references
	''' must keep the brackets, while Me.Alias works without them.
	''' </summary>
	Private [Alias] As String
	Private Prefix As String
	Private Ratio As Double
	Private Suffix As String
	Private Source As String
	Private Columns As Integer
	Private Rows As Integer
	Private Depth As Integer
	Private PageTitles() As String
	Private Rulers() As Reporting.Reporting2.RulerType
	Private SectionCount As Integer
	Private SectionLists() As Reporting.Reporting2.SectionListType
	Private Index As Integer
	Private Width As Integer
	Private Height As Integer
	''' <summary>
	''' A field named Left inside this class takes precedence over the Visual Basic Left string
	''' function. An unqualified call such as Left(s, 3) binds to this Integer instead and will not
	''' compile as a string call. Use Strings.Left here.
	''' </summary>
	Private Left As Integer
	Private Top As Integer
	''' <summary>
	''' Right hides the Visual Basic Right string function within this class, just as Left hides
	''' Left. String slicing here must use Strings.Right.
	''' </summary>
	Private Right As Integer
	Private Bottom As Integer
	Private IndexOffset As Integer
	Private StartRow As Integer
	Private EndRow As Integer
	Private StartColumn As Integer
	Private EndColumn As Integer
	''' <summary>
	''' Step is a reserved word because it is used in For loops, so it needs brackets as a field
	''' name. An unqualified use inside a For statement must be written as [Step], as in For i = 0
	''' To n Step [Step].
	''' </summary>
	Private [Step] As Integer
	Private Repeat As Integer
	Private Phase As Integer
	Private Cycle As Integer
	Private Order As Integer
	Private Degree As Integer
	Private ShowHeader As Integer
	Private ShowLegend As Integer
	Private SimulationFlag As Integer
	Private ShowAxis As Integer
	Private ShowNotes As Integer
	Private ShowSummary As Integer
	Private ShowFooter As Integer
	Private ShowTitle As Integer
	Private ShowSignature As Integer
	Private Chunk As Integer
	Private TopHeaderCount As Integer
	Private TopPanelCount As Integer
	Private TopLegendCount As Integer
	Private TopNotesCount As Integer
	Private TopSummaryCount As Integer
	Private TopFooterCount As Integer
	Private TopSignatureCount As Integer
	Private LoopHeaderCount As Integer
	Private LoopPanelCount As Integer
	Private LoopLegendCount As Integer
	Private LoopGridCount As Integer
	Private LoopAxisCount As Integer
	Private LoopNotesCount As Integer
	Private Quota As Integer
	Private LoopSummaryCount As Integer
	Private LoopFooterCount As Integer
	Private LoopTitleCount As Integer
	Private LoopSignatureCount As Integer
	Private ScatterPlots() As Reporting.LegendStructures.ScatterPlotType
	Private Locale As String
	Private Hint As String
	''' <summary>
	''' Fields typed Object accept any value, and calls through them bind late when Option Strict is
	''' Off. A missing member is then found only at run time, as a MissingMemberException, not at
	''' compile time.
	''' </summary>
	Private Context As Object
	Private Baseline As Double
	Private TrialCount As Integer
	Private Trials As Integer
	Private CachedResult As Object
	Private StateObject As Object
	Private Snapshot As Object
	Private ViewState As Object
	Private Owner As Object
	Private LastValue As Object
	Private Sentinel As Object
	Private Placeholder As Object
	Private Handle As Object
	Private Revision As Integer
	Private UpperValue As Reporting.Values.ValueType
	Private LowerValue As Reporting.Values.ValueType
	Private Ordinal As Integer
	Private StepValue As Reporting.Values.ValueType
	Private MidValue As Reporting.Values.ValueType
	Private Frame As Integer
	Private VariableLabelSet As Integer
	Private Cookie As Object
	Private Token As Object
	Private Pivot As Object
	Private Binding As Object
	Private Selection As Object
	Private Focus As Object
	Private Hover As Object
	Private Drag As Object
	Private Tooltip As Object
	Private LegendTitle As String
	Private NumberFormat As String
	Private DateFormat As String
	Private TimeFormat As String
	Private Palette As Object
	Private Theme As Object
	Private Style As Object
	Private Renderer As Object
	Private Exporter As Object
	Private Printer As Object
	Private Dpi As Integer
	Private ScaleFactor As Integer
	Private Zoom As Integer
	Private PaddingTop As Integer
	Private PaddingBottom As Integer
	Private PaddingLeft As Integer
	Private PaddingRight As Integer
	Private Spacing As Integer
	Private TickCount As Integer
	Private TickSpacing As Integer
	Private LabelCount As Integer
	Private LabelStep As Integer
	Private Opacity As Integer
	Private RowLabels() As String
	Private ColumnLabels() As String
	Private Scale As Double
	Private ScaleValues() As Double
	Private Intercept As Double
	Private Residuals() As Double
	Private SeriesNames() As String
	Private CategoryNames() As String
	Private Model As Object
	Private SeriesCount As Integer
	Private SubtitleText As String
	Private InteractionFactors() As Reporting.Factors.FactorType
	Private RandomSeed As Double
	''' <summary>
	''' Because Boolean defaults to False, a new instance reads as False until code sets this
	''' field to True.
	''' </summary>
	Private SeedWasGenerated As Boolean
End Class
End Namespace
