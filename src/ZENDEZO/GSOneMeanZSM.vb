' Holds the private state of a sealed partial class, with no behavior of its own, so each field
' here is read and written only by code in other parts of the same class. Nothing is initialized
' in these declarations. Each numeric field starts at 0, each String and Object field at Nothing,
' the Boolean at False, and every array at Nothing until it is sized with ReDim or assigned.
Namespace ZENDEZO
Partial Public NotInheritable Class GSOneMeanZSM

#Region "Fields"

    Private PopulationMean As Double
    Private MeanLabel As String
    Private TitleText As String
    Private StandardDeviation As Double
    Private UnitsLabel As String
    ''' <summary>
    ''' DataValues and WeightValues are separate arrays, and DataCount is a separate Integer.
    ''' Nothing in these declarations ties DataCount to either array's length. Indexing either array
    ''' before it is sized throws a NullReferenceException.
    ''' </summary>
    Private DataValues() As Double
    Private WeightValues() As Double
    Private DataCount As Integer
    Private HypothesizedMean As Double
    ''' <summary>
    ''' The boundary and spending arrays start as Nothing. A ReDim without Preserve on any of them
    ''' discards whatever values it held before.
    ''' </summary>
    Private BoundaryCrossings() As Integer
    Private BoundaryValues() As Double
    Private BoundaryLowerValues() As Double
    Private BoundaryUpperValues() As Double
    Private SpendingValues() As Double
    Private ReportMode As Integer
    Private _breakParameters As Reporting.Reporting2.BreakParmType
    Private PrimaryFactors() As Reporting.Factors.FactorType
    ''' <summary>
    ''' ResultGrid is a two-dimensional Object array with zero-based bounds. For example, ReDim
    ''' ResultGrid(2, 3) gives 3 rows by 4 columns, 12 cells. RowCount and ColumnCount are kept
    ''' apart from it, so GetUpperBound(0) and GetUpperBound(1) give the real bounds.
    ''' </summary>
    Private ResultGrid(,) As Object
    Private RowCount As Integer
    Private ColumnCount As Integer
    Private PageCount As Integer
    Private LowerLimit As Double
    Private UpperLimit As Double
    Private StudyTitle As String
    Private XAxisIndex As Integer
    Private YAxisIndex As Integer
    Private YAxisLabel As String
    Private DiffFormat As String
    Private ReportHeader As String
    Private Sig1KFormat As String
    Private ExportFileName As String
    Private N1Format As String
    Private ValueFormat As String
    Private PropsFormat As String
    Private MeanFormat As String
    Private OutputSummary As String
    Private ErrorMessage As String
    Private LevelFormat As String
    Private StatusMessage As String
    Private HelpText As String
    Private LanguageCode As String
    Private CultureName As String
    Private OwnerPanel As PanelFrm
    Private SubjectIndexes() As Integer
    Private SubjectTypes() As Reporting.GroupSequentialPlotSetup.GSSubjectType
    Private _groupSequential As Reporting.GroupSequentialPlotSetup.GroupSequentialType
    Private _meanType As Reporting.GroupSequentialModule.GSMeanType
    Private SecondaryFactors() As Reporting.Factors.FactorType
    Private ReportTitle As String
    Private ReportSubtitle As String
    ''' <summary>
    ''' Inside this class, an unqualified Cursor binds to this field. Any type of the same name
    ''' therefore has to be written with its namespace here.
    ''' </summary>
    Private Cursor As Reporting.Reporting2.HeType
    Private EffectSize As Double
    Private PlotStyleIndex As Integer
    Private BoxPlotStructure As Reporting.LegendDrawing.BoxPlotInStructure
    ''' <summary>
    ''' An enum field starts at the enum's underlying value 0, whether or not _InputType names a
    ''' member with that value.
    ''' </summary>
    Private InputType As Enums._InputType
    Private FirstRowIndex As Integer
    Private LastRowIndex As Integer
    Private FirstIndex As Integer
    Private _currentStage As Integer
    Private SelectedRowIndex As Integer
    Private LastIndex As Integer
    Private DecimalPlaces As Integer
    Private ScaleFactor As Double
    Private ValueTypeIndex As Integer
    ''' <summary>
    ''' ValueType here is the one declared in Reporting.Values, written fully qualified. It is not
    ''' System.ValueType, and the same holds for StartValue, EndValue, StepValue and TargetValue
    ''' below.
    ''' </summary>
    Private ValueDescriptor As Reporting.Values.ValueType
    Private FactorVarNo As Integer
    Private ValueFormatText As String
    Private Looks() As Reporting.GroupSequentialModule.LookType
    Private FactorLevels() As Reporting.Factors.FactorType
    Private DataSourceName As String
    Private DataSourcePath As String
    Private DataSourceQuery As String
    Private DataRowLimit As Integer
    Private ConfidenceLevel As Double
    Private SeedValue As Integer
    Private IterationCount As Integer
    Private MaxIterations As Integer
    Private SimulationCount As Integer
    Private RulerCount As Integer
    Private _panelItems() As Reporting.Reporting2.PanelObjType
    Private RowValues() As Object
    Private PanelObjectIndex As Integer
    Private AxisTitle As String
    Private AxisUnits As String
    Private AxisScale As Double
    Private AxisMinimum As Integer
    Private AxisMaximum As Integer
    Private AxisTickCount As Integer
    Private _sectionTitles() As String
    Private RulerTypes() As Reporting.Reporting2.RulerType
    Private _sectionCount As Integer
    ''' <summary>
    ''' _sectionLists and _sectionTitles are arrays, while _sectionCount is a plain Integer. Nothing
    ''' in these declarations ties _sectionCount to either array's length.
    ''' </summary>
    Private _sectionLists() As Reporting.Reporting2.SectionListType
    Private SectionStartRow As Integer
    Private SectionEndRow As Integer
    Private SectionIndex As Integer
    Private PowerValue As Integer
    Private AlphaSpendIndex As Integer
    Private BetaSpendIndex As Integer
    Private InformationFraction As Integer
    Private LookIndex As Integer
    Private LookTotal As Integer
    Private ReportWidth As Integer
    Private ReportHeight As Integer
    Private MarginLeft As Integer
    Private MarginRight As Integer
    Private MarginTop As Integer
    Private MarginBottom As Integer
    Private FontSize As Integer
    Private LabelFontSize As Integer
    Private TitleFontSize As Integer
    ''' <summary>
    ''' The stage fields from here down are Integer rather than Boolean, so each starts at 0. Where
    ''' one is tested as a condition, VB treats any nonzero value as True.
    ''' </summary>
    Private _enableFirstStage As Integer
    Private _enableSecondStage As Integer
    Private _simulationFlag As Integer
    Private _enableFourthStage As Integer
    Private _enableFifthStage As Integer
    Private _enableSixthStage As Integer
    Private _enableSeventhStage As Integer
    Private _enableEighthStage As Integer
    Private _enableNinthStage As Integer
    Private SeriesIndex As Integer
    Private _topStageOne As Integer
    Private _topStageTwo As Integer
    Private _topStageThree As Integer
    Private _topStageFour As Integer
    Private _topStageFive As Integer
    Private _topStageSix As Integer
    Private _topStageSeven As Integer
    Private _bottomStageOne As Integer
    Private _bottomStageTwo As Integer
    Private _bottomStageThree As Integer
    Private _bottomStageFour As Integer
    Private _bottomStageFive As Integer
    Private _bottomStageSix As Integer
    Private VarianceValue As Integer
    Private _bottomStageSeven As Integer
    Private _bottomStageEight As Integer
    Private _bottomStageNine As Integer
    Private _bottomStageTen As Integer
    Private ScatterPlots() As Reporting.LegendStructures.ScatterPlotType
    Private ScatterXLabel As String
    Private ScatterYLabel As String
    Private ScatterOptions As Object
    Private ScatterCorrelation As Double
    Private ScatterSlope As Integer
    Private ScatterIntercept As Integer
    ''' <summary>
    ''' These Object fields, like the Parameter and Option fields below, accept any value. Value
    ''' types stored in them are boxed. Reading one back as a specific type needs a conversion,
    ''' which throws at run time if the stored value does not fit.
    ''' </summary>
    Private CachedResultA As Object
    Private CachedResultB As Object
    Private CachedResultC As Object
    Private CachedResultD As Object
    Private CachedResultE As Object
    Private CachedResultF As Object
    Private CachedResultG As Object
    Private CachedResultH As Object
    Private CachedResultI As Object
    Private ResultCount As Integer
    Private StartValue As Reporting.Values.ValueType
    Private EndValue As Reporting.Values.ValueType
    Private StepCount As Integer
    Private StepValue As Reporting.Values.ValueType
    Private TargetValue As Reporting.Values.ValueType
    Private TargetIndex As Integer
    Private TargetCount As Integer
    Private ParameterA As Object
    Private ParameterB As Object
    Private ParameterC As Object
    Private ParameterD As Object
    Private ParameterE As Object
    Private ParameterF As Object
    Private ParameterG As Object
    Private ParameterH As Object
    Private ParameterI As Object
    Private ParameterJ As Object
    Private LabelA As String
    Private LabelB As String
    Private LabelC As String
    Private LabelD As String
    Private OptionA As Object
    Private OptionB As Object
    Private OptionC As Object
    Private OptionD As Object
    Private OptionE As Object
    Private OptionF As Object
    Private CounterA As Integer
    Private CounterB As Integer
    Private CounterC As Integer
    Private CounterD As Integer
    Private CounterE As Integer
    Private CounterF As Integer
    Private CounterG As Integer
    Private CounterH As Integer
    Private CounterI As Integer
    Private CounterJ As Integer
    Private CounterK As Integer
    Private CounterL As Integer
    Private CounterM As Integer
    ''' <summary>
    ''' Like the other String arrays here, these start as Nothing. Once sized, each element is
    ''' Nothing rather than an empty string until it is assigned.
    ''' </summary>
    Private NameList() As String
    Private LabelList() As String
    Private LowerBound As Double
    ''' <summary>
    ''' LowerBound and UpperBound are single Doubles, while LowerBounds and UpperBounds are arrays.
    ''' The names differ only by the trailing s, so they are easy to confuse.
    ''' </summary>
    Private LowerBounds() As Double
    Private UpperBound As Double
    Private UpperBounds() As Double
    Private ColumnNames() As String
    Private RowNames() As String
    Private CurrentItem As Object
    Private CurrentIndex As Integer
    Private _line1Text As String
    Private SecondaryLevels() As Reporting.Factors.FactorType
    ''' <summary>
    ''' RandomSeed starts at 0, which by value alone cannot be told apart from a seed of 0 that was
    ''' set deliberately. Telling the two apart takes separate state, which the Boolean declared
    ''' next can hold, and that Boolean starts False.
    ''' </summary>
    Private RandomSeed As Double
    Private SeedWasGenerated As Boolean
#End Region

End Class
End Namespace
