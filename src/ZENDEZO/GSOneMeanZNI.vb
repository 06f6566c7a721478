' Holds the private state of GSOneMeanZNI and gives it an empty constructor: numeric settings,
' arrays, label and format strings, Integer switches and untyped Object slots. No method here
' reads or writes any field, so no order of calls is set; each field holds only what later
' assignments store in it. The imports add the VB alias for Microsoft.VisualBasic, bring
' System.Math members into scope unqualified, and import the Reporting namespace.
#Region "Imports"

Imports VB = Microsoft.VisualBasic
Imports System.Math
Imports Reporting

#End Region

Namespace ZENDEZO
Partial Public NotInheritable Class GSOneMeanZNI

#Region "Variable Declarations"

    Private RunningTotal As Double
    ''' <summary>
    ''' While a String field is Nothing, VB's = operator treats it as equal to "" and Len returns 0
    ''' for it, but calling a member such as .Length or .Trim on it raises NullReferenceException.
    ''' </summary>
    Private TitleText As String
    Private XAxisLabel As String
    Private Power As Double
    Private Conclusion As String
    ''' <summary>
    ''' An array declared with empty parentheses has no elements until a ReDim or an assignment.
    ''' Before that, Boundaries.Length raises NullReferenceException and UBound(Boundaries) raises
    ''' ArgumentNullException.
    ''' </summary>
    Private Boundaries() As Double
    Private InformationFractions() As Double
    Private StageCount As Integer
    ''' <summary>
    ''' Double division by an unassigned Sigma gives no error. 1.5 / 0 gives Infinity and 0 / 0
    ''' gives NaN, so a missing assignment shows up as odd numbers rather than an exception.
    ''' </summary>
    Private Sigma As Double
    Private CrossedBoundaries() As Integer
    Private LowerBounds() As Double
    Private UpperBounds() As Double
    Private Estimates() As Double
    Private StandardErrors() As Double
    Private SkipSummary As Integer
    Private _breakParameters As Reporting2.BreakParmType
    Private Factors() As Factors.FactorType
    ''' <summary>
    ''' The declaration fixes the rank at two, so every ReDim must give two bounds. ReDim Preserve
    ''' can change only the last bound, so keep the row count in the first bound if rows must stay
    ''' fixed while columns grow.
    ''' </summary>
    Private GridValues(,) As Object
    Private RowCount As Integer
    Private ColumnCount As Integer
    Private PageIndex As Integer
    Private Delta As Double
    Private Margin As Double
    Private _outcomeLabel As String
    Private Width As Integer
    Private Height As Integer
    Private DataFileName As String
    Private _numberFormat As String
    Private FooterText As String
    Private _sig1KFormat As String
    Private Caption As String
    Private _n1Format As String
    Private _numberFormat2 As String
    Private _propsFormat As String
    Private TotalFormat As String
    Private Suffix As String
    Private Legend As String
    Private _percentFormat As String
    Private Status As String
    Private Message As String
    Private Subtitle As String
    Private Description As String
    Private _panelFrm As PanelFrm
    Private Orders() As Integer
    Private _subjects() As GroupSequentialPlotSetup.GSSubjectType
    Private _groupSequential As GroupSequentialPlotSetup.GroupSequentialType
    Private _meanType As GroupSequentialModule.GSMeanType
    Private ColumnFactors() As Factors.FactorType
    Private Heading As String
    Private Comment As String
    Private ReportSink As Reporting2.HeType
    Private Threshold As Double
    Private Index As Integer
    Private BoxPlotLayout As LegendDrawing.BoxPlotInStructure
    Private InputMode As Enums._InputType
    Private Rows As Integer
    Private Columns As Integer
    Private _completedStages As Integer
    Private _currentStage As Integer
    Private Seed As Integer
    Private LookCount As Integer
    Private Revision As Integer
    Private Tolerance As Double
    Private Version As Integer
    Private Value As Values.ValueType
    Private FactorVarNo As Integer
    Private Location As String
    Private Looks() As GroupSequentialModule.LookType
    Private Levels() As Factors.FactorType
    Private Expression As String
    Private Abbreviation As String
    Private Keyword As String
    Private Cells As Integer
    Private _missingValue As Double
    Private Anchor As Integer
    ''' <summary>
    ''' Inside this class, the unqualified name Left refers to this field, not to the
    ''' string function. Call that function as VB.Left through the import alias.
    ''' </summary>
    Private Left As Integer
    Private Top As Integer
    Private SimulationCount As Integer
    Private Bottom As Integer
    Private _panelObjects() As Reporting2.PanelObjType
    Private _rowValues() As Object
    Private Selection As Integer
    Private Pattern As String
    Private Template As String
    Private Scale As Double
    Private Mode As Integer
    Private Flags As Integer
    Private Kind As Integer
    Private _sectionLabels() As String
    Private Rulers() As Reporting2.RulerType
    Private _sectionIndex As Integer
    Private _sectionLists() As Reporting2.SectionListType
    Private GroupCount As Integer
    Private Cursor As Integer
    Private Order As Integer
    Private Code As Integer
    Private Padding As Integer
    Private Weight As Integer
    Private Multiplier As Integer
    Private Level As Integer
    Private Section As Integer
    Private Tier As Integer
    Private Phase As Integer
    Private Slot As Integer
    ''' <summary>
    ''' The brackets let the reserved word Variant serve as a field name. Code must write it as
    ''' [Variant] as well.
    ''' </summary>
    Private [Variant] As Integer
    Private Generation As Integer
    Private Attempts As Integer
    Private Retries As Integer
    Private Progress As Integer
    Private MaxValue As Integer
    ''' <summary>
    ''' These switches are Integer, not Boolean. If x Then treats any nonzero value as True, but
    ''' with Option Strict Off, x = True converts True to -1. A switch holding 1 therefore passes
    ''' the first test and fails the second.
    ''' </summary>
    Private _showSummaryRows As Integer
    Private _showStageRows As Integer
    Private _simulationFlag As Integer
    Private _showSpendingRows As Integer
    Private _showPowerRows As Integer
    Private _showSampleSizeRows As Integer
    Private _showEffectRows As Integer
    Private _showCriticalRows As Integer
    Private _showProbabilityRows As Integer
    Private Window As Integer
    Private _showTitleSummary As Integer
    Private _showTitlePanels As Integer
    Private _showTitleStageRows As Integer
    Private _showTitlePowerRows As Integer
    Private _showTitleEffectRows As Integer
    Private _showTitleCriticalRows As Integer
    Private _showTitleProbabilityRows As Integer
    Private _showBodySummary As Integer
    Private _showBodyPanels As Integer
    Private _showBodyStageRows As Integer
    Private _showBodyBoundaryRows As Integer
    Private _showBodySpendingRows As Integer
    Private _showBodyPowerRows As Integer
    Private Limit As Integer
    Private _showBodyEffectRows As Integer
    Private _showBodyCriticalRows As Integer
    Private _showBodyProbabilityRows As Integer
    Private _showBodyRatioRows As Integer
    Private ScatterPlots() As LegendStructures.ScatterPlotType
    Private SeriesName As String
    Private AxisTitle As String
    ''' <summary>
    ''' Because this is declared As Object, a value type stored here is boxed. Member calls on it
    ''' bind late at run time when Option Strict is Off and fail to compile when it is On.
    ''' </summary>
    Private Source As Object
    Private Intercept As Double
    Private Sequence As Integer
    Private Marker As Integer
    Private Reference As Object
    Private Extra As Object
    Private Context As Object
    Private Snapshot As Object
    Private Result As Object
    Private Cache As Object
    Private Buffer As Object
    Private Handle As Object
    Private Token As Object
    Private ActiveIndex As Integer
    Private MinimumValue As Values.ValueType
    Private MaximumValue As Values.ValueType
    Private Dimension As Integer
    Private LowerValue As Values.ValueType
    Private UpperValue As Values.ValueType
    Private StartIndex As Integer
    Private _variableLabels As Integer
    Private Cookie As Object
    Private Metadata As Object
    Private Attributes As Object
    Private Options As Object
    Private Configuration As Object
    Private Callback As Object
    Private Listener As Object
    Private Owner As Object
    Private Parent As Object
    Private Tag As Object
    Private Footer As String
    Private Subheading As String
    Private Wording As String
    Private Signature As String
    Private Sender As Object
    Private Receiver As Object
    Private Argument As Object
    Private Selected As Object
    Private Target As Object
    ''' <summary>
    ''' As with [Variant], the brackets are needed because Default is a VB keyword.
    ''' </summary>
    Private [Default] As Object
    Private Numerator As Integer
    Private Denominator As Integer
    Private Exponent As Integer
    Private Mantissa As Integer
    Private Accumulator As Integer
    Private Counter As Integer
    Private Sentinel As Integer
    Private Factor As Integer
    Private Shift As Integer
    Private Mask As Integer
    Private Bits As Integer
    Private Stride As Integer
    Private Pitch As Integer
    ''' <summary>
    ''' Elements of a String array created by ReDim start as Nothing, so the notes on Nothing
    ''' strings apply to each element until it is assigned.
    ''' </summary>
    Private Headers() As String
    Private Footers() As String
    Private Variance As Double
    Private Means() As Double
    Private StandardDeviation As Double
    Private Quantiles() As Double
    Private Titles() As String
    Private Captions() As String
    Private Holder As Object
    Private Serial As Integer
    Private _headerLine2 As String
    Private Groups() As Factors.FactorType
    ''' <summary>
    ''' RandomSeed is Double while Seed is Integer. With Option Strict Off, assigning this value to
    ''' Seed rounds it half to even, so 2.5 becomes 2 and 3.5 becomes 4, and a value outside the
    ''' Integer range raises OverflowException.
    ''' </summary>
    Private RandomSeed As Double
    Private SeedWasGenerated As Boolean

#End Region

    ''' <summary>
    ''' The constructor assigns nothing, so every field starts at its type's default: 0 for the
    ''' numeric fields, False for SeedWasGenerated, and Nothing for the strings, arrays and Object fields.
    ''' Any setup has to happen before the first read.
    ''' </summary>
    Public Sub New()
    End Sub

End Class
End Namespace
