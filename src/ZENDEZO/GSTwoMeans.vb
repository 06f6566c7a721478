' Declares the private state of one partial, non-inheritable class and holds no methods, so each
' value here keeps its type's default until some member of the class assigns it. The fields mix
' Double scalars, Double, Integer and String arrays, Integer settings, String labels and format
' strings, boxed Object slots, and types qualified by Reporting2, Factors, Values, Enums and the
' plotting setups. No constructor or initializer is declared here, so this code gives no field a
' starting value of its own.
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class GSTwoMeans
#Region "Private Variables and Objects"

    ''' <summary>
    ''' Numeric fields start at zero and String fields start as Nothing until assigned.
    ''' </summary>
    Private _accumulator As Double
    Private TitleText As String
    Private SubtitleText As String
    ''' <summary>
    ''' As a Double, any division by this field while it is still 0.0 yields Infinity or NaN rather
    ''' than raising an exception.
    ''' </summary>
    Private Sigma As Double
    Private XAxisLabel As String
    ''' <summary>
    ''' Declared without bounds, so this array, like every array field in this region, is Nothing
    ''' until assigned and must not be indexed before then.
    ''' </summary>
    Private Means1Values As Double()
    ''' <summary>
    ''' Means1Values and Means2Values are separate arrays, and nothing in their declarations makes
    ''' them the same length, so code that pairs their elements by index has to check both bounds.
    ''' </summary>
    Private Means2Values As Double()
    ''' <summary>
    ''' Integer fields are 32-bit signed, and VB integer arithmetic that leaves that range throws
    ''' OverflowException unless overflow checks are turned off.
    ''' </summary>
    Private Stages As Integer
    Private Power As Double
    ''' <summary>
    ''' This Integer array sits beside Double arrays for the boundaries, spending values and test
    ''' statistics. None of these declarations fixes a length or ties one array's size to another's.
    ''' </summary>
    Private _boundaryCrossed As Integer()
    Private BoundaryUpper As Double()
    Private BoundaryLower As Double()
    Private SpendingValues As Double()
    Private TestStatistics As Double()
    Private OutputMode As Integer
    Private _breakParms As Reporting2.BreakParmType
    ''' <summary>
    ''' This is the first of four independent FactorType arrays (primary, secondary, tertiary,
    ''' quaternary). Each one starts as Nothing on its own.
    ''' </summary>
    Private FactorsPrimary As Factors.FactorType()
    ''' <summary>
    ''' Two-dimensional Object array, so each cell can hold a value of any type and needs a cast on
    ''' read; it is Nothing until dimensioned.
    ''' </summary>
    Private ResultGrid As Object(,)
    ''' <summary>
    ''' RowCount and ColumnCount are plain Integers. They are not linked to ResultGrid's dimensions,
    ''' so the grid's real bounds come only from GetUpperBound on the grid itself.
    ''' </summary>
    Private RowCount As Integer
    Private ColumnCount As Integer
    Private PageIndex As Integer
    ''' <summary>
    ''' LowerLimit and UpperLimit both start at 0.0, so they are equal until assigned. The types
    ''' enforce no ordering between them.
    ''' </summary>
    Private LowerLimit As Double
    Private UpperLimit As Double
    Private StudyLabel As String
    Private MinimumSubjects As Integer
    Private MaximumSubjects As Integer
    Private PrimaryLabel As String
    Private DiffFormatString As String
    Private TertiaryLabel As String
    ''' <summary>
    ''' Format strings left as Nothing would make String.Format throw ArgumentNullException if
    ''' passed as its format argument.
    ''' </summary>
    Private _stdDevFormat As String
    Private FileName As String
    Private _nFormat As String
    Private _decimalFormatA As String
    Private _decimalFormatB As String
    Private _accumulatorFormat As String
    Private UnitsLabel As String
    Private NoteText As String
    Private CILevelFormatString As String
    Private CommentText As String
    Private CaptionText As String
    Private FormatString As String
    Private DisplayName As String
    Private _panel As PanelFrm
    Private ColumnWidths As Integer()
    Private _subjects As GroupSequentialPlotSetup.GSSubjectType()
    Private _groupSequential As GroupSequentialPlotSetup.GroupSequentialType
    Private MeanType As GroupSequentialModule.GSMeanType
    Private FactorsSecondary As Factors.FactorType()
    Private InputFilePath As String
    Private OutputFilePath As String
    Private Report As Reporting2.HeType
    Private Threshold As Double
    Private Precision As Integer
    Private BoxPlotSetup As LegendDrawing.BoxPlotInStructure

    Private InputKind As Enums._InputType

    Private IntSetting01 As Integer
    Private IntSetting02 As Integer
    Private _lastIndex As Integer
    Private _currentStage As Integer
    Private IntSetting05 As Integer
    Private _groupCount As Integer
    Private IntSetting07 As Integer
    Private Ratio As Double
    Private IntSetting08 As Integer
    Private ValueKind As Values.ValueType
    Private FactorVarNo As Integer
    Private TextValue01 As String
    Private _looks As GroupSequentialModule.LookType()
    Private FactorsTertiary As Factors.FactorType()
    Private TextValue02 As String
    Private TextValue03 As String
    Private TextValue04 As String
    Private IntSetting10 As Integer
    ''' <summary>
    ''' Because it starts at 0.0, this value cannot be told apart from a genuine zero until it is
    ''' assigned.
    ''' </summary>
    Private _missingValue As Double
    Private IntSetting11 As Integer
    Private IntSetting12 As Integer
    Private IntSetting13 As Integer
    Private SimulationCount As Integer
    Private IntSetting15 As Integer
    Private _panelObjects As Reporting2.PanelObjType()
    ''' <summary>
    ''' This one-dimensional Object array, unlike the two-dimensional ResultGrid, is indexed by a
    ''' single position. Each element boxes whatever value it holds.
    ''' </summary>
    Private _rowValues As Object()
    Private IntSetting16 As Integer
    Private TextValue05 As String
    Private TextValue06 As String
    Private Scale As Double
    Private IntSetting17 As Integer
    Private IntSetting18 As Integer
    Private IntSetting19 As Integer
    Private _labelTexts As String()
    Private RulerTypes As Reporting2.RulerType()
    Private _sectionIndex As Integer
    Private _sectionLists As Reporting2.SectionListType()
    Private IntSetting21 As Integer
    Private IntSetting22 As Integer
    Private IntSetting23 As Integer
    Private IntSetting24 As Integer
    Private IntSetting25 As Integer
    Private IntSetting26 As Integer
    Private IntSetting27 As Integer
    Private IntSetting28 As Integer
    Private IntSetting29 As Integer
    Private IntSetting30 As Integer
    Private IntSetting31 As Integer
    Private IntSetting32 As Integer
    Private IntSetting33 As Integer
    Private IntSetting34 As Integer
    Private IntSetting35 As Integer
    Private IntSetting36 As Integer
    Private IntSetting37 As Integer
    Private IntSetting38 As Integer
    ''' <summary>
    ''' These print settings are Integers, not Booleans, so they can hold any 32-bit value. Where
    ''' one is used as a condition, VB treats nonzero as True and zero as False.
    ''' </summary>
    Private _printPrimaryRuler As Integer
    Private _printSecondaryRuler As Integer
    Private _simulationFlag As Integer
    Private _printStageLabels As Integer
    Private _printStageTotals As Integer
    Private _printPlotCounts As Integer
    Private _printRatios As Integer
    Private _printBoundaries As Integer
    Private _printTimes As Integer
    Private IntSetting48 As Integer
    ''' <summary>
    ''' All top and body section fields start at 0, so every one of them holds the same value until
    ''' it is assigned.
    ''' </summary>
    Private _topSectionA As Integer
    Private _topSectionB As Integer
    Private _topSectionC As Integer
    Private _topSectionD As Integer
    Private _topSectionE As Integer
    Private _topSectionF As Integer
    Private _topSectionG As Integer
    Private _bodySectionA As Integer
    Private _bodySectionB As Integer
    Private _bodySectionC As Integer
    Private _bodySectionD As Integer
    Private _bodySectionE As Integer
    Private _bodySectionF As Integer
    Private IntSetting62 As Integer
    Private _bodySectionG As Integer
    Private _bodySectionH As Integer
    Private _bodySectionI As Integer
    Private _bodySectionJ As Integer
    Private ScatterPlotTypes As LegendStructures.ScatterPlotType()
    Private TextValue07 As String
    Private TextValue08 As String
    ''' <summary>
    ''' Object fields start as Nothing, and value types stored in them are boxed, so reads need a
    ''' cast.
    ''' </summary>
    Private ObjectValue02 As Object
    Private Weight As Double
    Private IntSetting67 As Integer
    Private IntSetting68 As Integer
    Private ObjectValue03 As Object
    Private ObjectValue04 As Object
    Private ObjectValue05 As Object
    Private ObjectValue06 As Object
    Private ObjectValue07 As Object
    Private ObjectValue08 As Object
    Private ObjectValue09 As Object
    Private ObjectValue10 As Object
    Private ObjectValue11 As Object
    Private IntSetting69 As Integer
    Private StartValue As Values.ValueType
    Private EndValue As Values.ValueType
    Private IntSetting70 As Integer
    Private DefaultVariable As Values.ValueType
    Private MaxValue As Values.ValueType
    Private IntSetting71 As Integer
    Private _labelSetId As Integer
    Private ObjectValue12 As Object
    Private ObjectValue13 As Object
    Private ObjectValue14 As Object
    Private ObjectValue15 As Object
    Private ObjectValue16 As Object
    Private ObjectValue17 As Object
    Private ObjectValue18 As Object
    Private ObjectValue19 As Object
    Private ObjectValue20 As Object
    Private ObjectValue21 As Object
    Private TextValue09 As String
    Private TextValue10 As String
    Private TextValue11 As String
    Private TextValue12 As String
    Private ObjectValue22 As Object
    Private ObjectValue23 As Object
    Private ObjectValue24 As Object
    Private ObjectValue25 As Object
    Private ObjectValue26 As Object
    Private ObjectValue27 As Object
    Private IntSetting73 As Integer
    Private IntSetting74 As Integer
    Private IntSetting75 As Integer
    Private IntSetting76 As Integer
    Private IntSetting77 As Integer
    Private IntSetting78 As Integer
    Private IntSetting79 As Integer
    Private IntSetting80 As Integer
    Private IntSetting81 As Integer
    Private IntSetting82 As Integer
    Private IntSetting83 As Integer
    Private IntSetting84 As Integer
    Private IntSetting85 As Integer
    Private TextValues02 As String()
    Private TextValues03 As String()
    ''' <summary>
    ''' Each scalar (Variance, Correlation) is declared separately from its array (VarianceValues,
    ''' CorrelationValues). Assigning one leaves the other unchanged.
    ''' </summary>
    Private Variance As Double
    Private VarianceValues As Double()
    Private Correlation As Double
    Private CorrelationValues As Double()
    Private TextValues04 As String()
    Private TextValues05 As String()
    Private ObjectValue28 As Object
    Private IntSetting86 As Integer
    Private _line1bText As String
    Private FactorsQuaternary As Factors.FactorType()
    ''' <summary>
    ''' The Double type places no 0 to 1 range on this field, and it starts at 0.0.
    ''' </summary>
    Private Probability As Double
    ''' <summary>
    ''' Starts as False until set.
    ''' </summary>
    Private IsEnabled As Boolean

#End Region

End Class
End Namespace
