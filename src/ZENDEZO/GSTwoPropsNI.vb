' Declares the state of a sealed class and nothing else: scalar numbers, text, numeric and string
' arrays, report-library records and untyped Object slots. The only behaviour is an empty
' constructor. Class-level Dim makes every field private to the class and visible to all of its
' members. Nothing here assigns a value, so each field starts at its type's default: 0 for
' numbers, False for Boolean, and Nothing for strings, arrays and Object. Code that reads an array
' field must first allocate it with ReDim.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic

Namespace ZENDEZO
Partial Public NotInheritable Class GSTwoPropsNI

    Dim CarriedValue As Double
    Dim TitleText As String
    Dim LabelText As String
    Dim Threshold As Double
    Dim NoteText As String
    ''' <summary>
    ''' An unsized array field stays Nothing until ReDim, so indexing it first, as in Estimates(0),
    ''' raises NullReferenceException. Nothing in the declarations ties its length to StandardErrors
    ''' or to StageCount.
    ''' </summary>
    Dim Estimates() As Double
    Dim StandardErrors() As Double
    ''' <summary>
    ''' Starts at 0 and is not bound to any array length. A loop such as For i = 1 To StageCount
    ''' runs zero times while it is unset.
    ''' </summary>
    Dim StageCount As Integer
    Dim Fraction As Double
    Dim StageFlags() As Integer
    Dim Bounds() As Double
    Dim Weights() As Double
    Dim Quantiles() As Double
    Dim Spending() As Double
    Dim _displayMode As Integer
    Dim _breakParams As Reporting.Reporting2.BreakParmType
    Dim Factors() As Reporting.Factors.FactorType
    ''' <summary>
    ''' Rank 2 with no bounds until allocated. ReDim Grid(2, 3) uses zero-based bounds, giving 3 × 4
    ''' = 12 cells, each Nothing until filled.
    ''' </summary>
    Dim Grid(,) As Object
    Dim RowTotal As Integer
    Dim ColumnTotal As Integer
    Dim TotalCount As Integer
    Dim SecondBreakParams As Reporting.Reporting2.BreakParmType
    Dim SecondFactors() As Reporting.Factors.FactorType
    Dim SecondGrid(,) As Object
    Dim PeriodCount As Integer
    Dim LookIndex As Integer
    Dim DigitCount As Integer
    Dim Minimum As Double
    Dim Maximum As Double
    Dim _groupOneLabel As String
    Dim PageNumber As Integer
    Dim PageCountLimit As Integer
    Dim FileName As String
    Dim ValueFormat As String
    Dim Footnote As String
    Dim Caption As String
    Dim Units As String
    Dim CountFormat As String
    Dim InfoFormat As String
    Dim PropsFormat As String
    Dim CarriedFormat As String
    Dim Category As String
    Dim Subtitle As String
    Dim _percentFormat As String
    Dim Footer As String
    Dim Header As String
    Dim ReportName As String
    Dim SheetName As String
    Dim SubjectCount As Integer
    Dim MainValue As Reporting.Values.ValueType
    Dim ResultCode As Integer
    Dim ExtraFactors() As Reporting.Factors.FactorType
    Dim _panelForm As PanelFrm
    Dim SubjectIds() As Integer
    Dim _subjects() As Reporting.GroupSequentialPlotSetup.GSSubjectType
    Dim _groupSequential As Reporting.GroupSequentialPlotSetup.GroupSequentialType
    Dim _meanType As Reporting.GroupSequentialModule.GSMeanType
    Dim ModelFactors() As Reporting.Factors.FactorType
    Dim ProjectTitle As String
    Dim ProjectNote As String
    Dim Report As Reporting.Reporting2.HeType
    Dim Scale As Double
    Dim Seed As Integer
    Dim BoxPlotLayout As Reporting.LegendDrawing.BoxPlotInStructure
    Dim InputKind As Enums._InputType
    Dim Rows As Integer
    Dim Columns As Integer
    Dim BaseIndex As Integer
    Dim _stageNumber As Integer
    Dim Height As Integer
    Dim EntryCount As Integer
    Dim Precision As Integer
    Dim Ratio As Double
    Dim Offset As Integer
    Dim ReferenceValue As Reporting.Values.ValueType
    Dim FactorVarNo As Integer
    Dim Formula As String
    Dim _looks() As Reporting.GroupSequentialModule.LookType
    Dim ResponseFactors() As Reporting.Factors.FactorType
    Dim LegendText As String
    Dim AxisLabel As String
    Dim GroupLabel As String
    Dim Bins As Integer
    Dim _missingValue As Double
    ''' <summary>
    ''' Step is a reserved word in VB (For … Step), so the field name needs brackets; references to
    ''' it inside the class must keep them.
    ''' </summary>
    Dim [Step] As Integer
    Dim Sequence As Integer
    Dim Marks As Integer
    Dim SimulationCount As Integer
    Dim Cycles As Integer
    Dim _panelObjects() As Reporting.Reporting2.PanelObjType
    Dim Flags As Integer
    Dim Pattern As String
    Dim Separator As String
    Dim Weight As Double
    Dim Tooltip As String
    Dim Hint As String
    Dim MinCount As Integer
    Dim MaxCount As Integer
    Dim Slack As Integer
    Dim _pageTitles() As String
    Dim Rulers() As Reporting.Reporting2.RulerType
    Dim _sectionIndex As Integer
    Dim _sectionList() As Reporting.Reporting2.SectionListType
    Dim LeftMargin As Integer
    Dim RightMargin As Integer
    Dim TopMargin As Integer
    Dim BottomMargin As Integer
    Dim Gap As Integer
    Dim Spacing As Integer
    Dim Stride As Integer
    Dim Padding As Integer
    Dim Level As Integer
    Dim Rank As Integer
    Dim Position As Integer
    Dim Slot As Integer
    Dim Majors As Integer
    Dim Minors As Integer
    Dim Ordinal As Integer
    Dim Turns As Integer
    Dim Sweeps As Integer
    Dim Passes As Integer
    Dim _withOpeningPage As Integer
    Dim _withBreakNotes As Integer
    Dim _simulationFlag As Integer
    Dim _withAppendix As Integer
    Dim _withFigures As Integer
    Dim _withTables As Integer
    Dim _withCharts As Integer
    Dim _withMaps As Integer
    Dim _withNotes As Integer
    Dim Frames As Integer
    Dim _withTitleBlockA As Integer
    Dim _withLookBlock As Integer
    Dim _withTopTitleB As Integer
    Dim _withTopTitleC As Integer
    Dim _withTopTitleD As Integer
    Dim _withTopTitleE As Integer
    Dim _withTopTitleF As Integer
    Dim _withSubtitleA As Integer
    Dim _withSubtitleB As Integer
    Dim _withSubtitleC As Integer
    Dim _withSubtitleD As Integer
    Dim _withSubtitleE As Integer
    Dim _withSubtitleF As Integer
    Dim Lag As Integer
    Dim _withSubtitleG As Integer
    Dim _withSubtitleH As Integer
    Dim _withSubtitleI As Integer
    Dim _withSubtitleJ As Integer
    Dim ScatterPlots() As Reporting.LegendStructures.ScatterPlotType
    Dim SeriesTitle As String
    Dim AltText As String
    ''' <summary>
    ''' Because Option Strict is Off, member calls on an Object field are late-bound. They resolve
    ''' at run time, so a wrong member name fails with MissingMemberException rather than at compile
    ''' time.
    ''' </summary>
    Dim Payload As Object
    Dim Tolerance As Double
    Dim Anchor As Integer
    Dim Mode As Integer
    Dim Extra As Object
    Dim Holder As Object
    Dim Source As Object
    Dim Target As Object
    Dim Selection As Object
    Dim Cache As Object
    Dim Snapshot As Object
    Dim Result As Object
    Dim Input As Object
    Dim Version As Integer
    Dim MinValue As Reporting.Values.ValueType
    Dim MaxValue As Reporting.Values.ValueType
    Dim Sample As Integer
    Dim LowerBound As Reporting.Values.ValueType
    Dim UpperBound As Reporting.Values.ValueType
    Dim Dimension As Integer
    Dim _variableLabels As Integer
    ''' <summary>
    ''' These Object slots accept any value; a value type such as Double is boxed when assigned.
    ''' Operations on them are late-bound under Option Strict Off.
    ''' </summary>
    Dim Alpha As Object
    Dim Beta As Object
    Dim Gamma As Object
    Dim Delta As Object
    Dim Epsilon As Object
    Dim Zeta As Object
    Dim Eta As Object
    Dim Theta As Object
    Dim Iota As Object
    Dim Kappa As Object
    Dim ModeText As String
    Dim PathText As String
    Dim Locale As String
    ''' <summary>
    ''' Alias is a reserved word (used in Declare statements), so it is bracketed here and wherever
    ''' the field is named.
    ''' </summary>
    Dim [Alias] As String
    Dim Marker As Object
    Dim Bundle As Object
    Dim Stash As Object
    Dim Outline As Object
    Dim Overlay As Object
    Dim Template As Object
    Dim Revision As Integer
    Dim Generation As Integer
    Dim Epoch As Integer
    Dim Round As Integer
    Dim Cohort As Integer
    Dim Wave As Integer
    Dim Phase As Integer
    Dim Stage As Integer
    Dim Serial As Integer
    Dim Quantity As Integer
    Dim Skew As Integer
    Dim Bias As Integer
    Dim Grade As Integer
    ''' <summary>
    ''' After ReDim Lines(n), the array holds n + 1 elements, each Nothing rather than an empty
    ''' string, until assigned.
    ''' </summary>
    Dim Lines() As String
    Dim Titles() As String
    Dim Mean As Double
    Dim Variances() As Double
    Dim Sigma As Double
    Dim Residuals() As Double
    Dim Keys() As String
    Dim Values() As String
    Dim Data As Object
    Dim Total As Integer
    Dim _line1Text As String
    Dim AllFactors() As Reporting.Factors.FactorType
    Dim RandomSeed As Double
    ''' <summary>
    ''' SeedWasGenerated starts as False until it is assigned.
    ''' </summary>
    Dim SeedWasGenerated As Boolean

    ''' <summary>
    ''' Runs no initialisation, so a new instance holds only default field values. As the class is
    ''' NotInheritable, no derived constructor can add setup, and any required values must be
    ''' assigned after construction.
    ''' </summary>
    Sub New()
    End Sub

End Class
End Namespace
