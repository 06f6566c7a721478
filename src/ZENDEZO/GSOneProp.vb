' Holds the private per-instance state of the GSOneProp class and contains no logic of its own:
' numeric settings, label and format strings, result arrays, two-dimensional factor tables, and
' many Integer flags and Object slots. Being Private, these fields can be reached only from code
' inside GSOneProp, and because the class is NotInheritable, no derived class can reach them
' either. Every field starts at its type's default when an instance is created: 0 for numbers,
' False for the Boolean, and Nothing for strings, arrays, Object fields and reference-type fields.
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class GSOneProp

    '   P R I V A T E   V A R I A B L E S 

    Private RunningTotal As Double
    ''' <summary>
    ''' String fields start as Nothing rather than an empty string, so calling a member such as
    ''' Length on one before it is assigned throws a NullReferenceException, even though VB's =
    ''' operator treats Nothing and "" as equal.
    ''' </summary>
    Private TitleText As String
    Private SubtitleText As String
    Private EffectSize As Double
    Private PowerLabel As String
    ''' <summary>
    ''' Arrays declared with empty parentheses have no elements and are Nothing until a ReDim or an
    ''' assignment creates them, so indexing one first throws a NullReferenceException. The same
    ''' holds for every other array field below.
    ''' </summary>
    Private LowerBoundaries() As Double
    Private UpperBoundaries() As Double
    ''' <summary>
    ''' Starts at 0, so a loop from 1 To StageCount runs no iterations until a value is stored here.
    ''' </summary>
    Private StageCount As Integer
    Private InformationFraction As Double
    ''' <summary>
    ''' An Integer array, unlike the Double arrays around it, so a Double stored into one of its
    ''' elements is rounded by VB's banker's rounding: 2.5 becomes 2, and 3.5 becomes 4.
    ''' </summary>
    Private BoundaryCrossings() As Integer
    Private CumulativeAlphas() As Double
    Private CumulativeBetas() As Double
    Private NominalPValues() As Double
    Private SpendingValues() As Double
    Private _mode As Integer
    Private _breakParams As Reporting2.BreakParmType
    Private PrimaryFactors() As Factors.FactorType
    ''' <summary>
    ''' A rectangular two-dimensional Object array indexed as (row, column). Each element can hold
    ''' any value, with value types boxed when stored, and ReDim Preserve can change only its last
    ''' dimension.
    ''' </summary>
    Private PrimaryFactorTable(,) As Object
    Private PrimaryLevelCount As Integer
    Private PrimaryRowCount As Integer
    Private PrimaryColumnCount As Integer
    ''' <summary>
    ''' The secondary set of fields mirrors the primary set above: a break parameter, factors, a
    ''' two-dimensional Object table, and level, row and column counts.
    ''' </summary>
    Private SecondaryBreakParameter As Reporting2.BreakParmType
    Private SecondaryFactors() As Factors.FactorType
    Private SecondaryFactorTable(,) As Object
    Private SecondaryLevelCount As Integer
    Private SecondaryRowCount As Integer
    Private SecondaryColumnCount As Integer
    Private MinimumDifference As Double
    Private MaximumDifference As Double
    Private _label As String
    Private SimulationRuns As Integer
    Private PatternDecimals As Integer
    Private XAxisLabel As String
    Private Sig2KFormat As String
    Private ReportFooter As String
    Private ProtocolName As String
    Private SponsorName As String
    Private N1Format As String
    Private ValueFormat As String
    Private PropsFormat As String
    Private TotalFormat As String
    Private HypothesisText As String
    Private NullHypothesisText As String
    Private _percentFormat As String
    Private ConclusionText As String
    Private CommentText As String
    Private AuthorName As String
    Private FileNameText As String
    Private DecimalPlaces As Integer
    Private FirstParameterValue As Values.ValueType
    Private TailType As Integer
    Private TreatmentFactors() As Factors.FactorType
    Private _panelForm As PanelFrm
    ''' <summary>
    ''' SubjectCounts and _subjects are independent arrays, so nothing in their declarations keeps
    ''' their lengths equal.
    ''' </summary>
    Private SubjectCounts() As Integer
    Private _subjects() As GroupSequentialPlotSetup.GSSubjectType
    Private _groupSequence As GroupSequentialPlotSetup.GroupSequentialType
    Private GroupMeanSettings As GroupSequentialModule.GSMeanType
    Private MeanFactors() As Factors.FactorType
    Private MeanLabel As String
    Private StdDevLabel As String
    Private Buffer As Reporting2.HeType
    Private ExpectedDropoutRate As Double
    Private EnrollmentPeriods As Integer
    Private BoxPlotSettings As LegendDrawing.BoxPlotInStructure
    Private InputType As Enums._InputType
    Private MinimumSubjects As Integer
    Private MaximumSubjects As Integer
    Private Threshold As Integer
    Private _currentStage As Integer
    Private ReportHeight As Integer
    Private Count As Integer
    Private LineWidth As Integer
    Private AxisScale As Double
    Private ColumnIndex As Integer
    Private SecondParameterValue As Values.ValueType
    Private FactorVarNo As Integer
    Private SelectedName As String
    Private _looks() As GroupSequentialModule.LookType
    Private LookupFactors() As Factors.FactorType
    Private FirstLabel As String
    Private SecondLabel As String
    Private ThirdLabel As String
    Private LabelOffset As Integer
    Private _missingValue As Double
    Private GridLineCount As Integer
    Private TickCount As Integer
    Private MarginLeft As Integer
    Private SimulationCount As Integer
    Private MarginRight As Integer
    Private _panelObjects() As Reporting2.PanelObjType
    ''' <summary>
    ''' An Object array, so each element can hold a value of a different type, and value types are
    ''' boxed when they are stored.
    ''' </summary>
    Private Cells() As Object
    Private PanelIndex As Integer
    Private PanelTitle As String
    Private PanelCaption As String
    Private PanelScale As Double
    Private PanelFontName As String
    Private PanelFormat As String
    Private PanelRowCount As Integer
    Private PanelColumnCount As Integer
    Private PanelPageNumber As Integer
    Private _pageTitles() As String
    Private Rulers() As Reporting2.RulerType
    Private _sectionIndex As Integer
    Private _sectionList() As Reporting2.SectionListType
    Private SectionIndex As Integer
    Private SectionCount As Integer
    Private RowHeight As Integer
    Private ColumnWidth As Integer
    Private CellPadding As Integer
    Private BorderWidth As Integer
    Private HeaderRowCount As Integer
    Private FooterRowCount As Integer
    Private FirstVisibleRow As Integer
    Private LastVisibleRow As Integer
    Private VisibleColumnCount As Integer
    Private DisplayDecimals As Integer
    Private TableRowCount As Integer
    Private TableColumnCount As Integer
    Private ChartWidth As Integer
    Private ChartHeight As Integer
    Private ChartPointCount As Integer
    Private ChartSeriesCount As Integer
    ''' <summary>
    ''' These inclusion, front and repeat flags are declared as Integer rather than Boolean, so any
    ''' integer can be stored in them, not only 0 and 1. All of them start at 0.
    ''' </summary>
    Private _includeSummary As Integer
    Private _includeDetail As Integer
    Private _simulationFlag As Integer
    Private _includeIndex As Integer
    Private _includeGlossary As Integer
    Private _includeNotes As Integer
    Private _includeCharts As Integer
    Private _includeTables As Integer
    Private _includeMaps As Integer
    Private AxisMaximum As Integer
    Private _frontHeaderFlag As Integer
    Private _frontBodyFlag As Integer
    Private _frontFooterFlag As Integer
    Private _frontListFlag As Integer
    Private _frontNotesFlag As Integer
    Private _frontChartFlag As Integer
    Private _frontMapFlag As Integer
    Private _repeatSummary As Integer
    Private _repeatBody As Integer
    Private _repeatHeader As Integer
    Private _repeatFooter As Integer
    Private _repeatList As Integer
    Private _repeatNotes As Integer
    Private BoxMedianStyle As Integer
    Private _repeatCharts As Integer
    Private _repeatTables As Integer
    Private _repeatMaps As Integer
    Private _repeatAppendix As Integer
    ''' <summary>
    ''' Putting the array parentheses on the type, as here, declares the same kind of
    ''' one-dimensional array as parentheses on the name. It is Nothing until it is assigned.
    ''' </summary>
    Private ScatterPlots As LegendStructures.ScatterPlotType()
    Private PlotCaption As String
    Private PlotNote As String
    ''' <summary>
    ''' Starts as Nothing. Assigning a number or another value type to it boxes the value, so
    ''' comparing or using the value later may need a cast back to its type.
    ''' </summary>
    Private DefaultValue As Object
    Private ThresholdValue As Double
    Private ThresholdIndex As Integer
    Private ThresholdCount As Integer
    ''' <summary>
    ''' The nine SettingObject fields are typed Object, while TenthSettingIndex below is an Integer.
    ''' This means the tenth can never be Nothing and starts at 0.
    ''' </summary>
    Private FirstSettingObject As Object
    Private SecondSettingObject As Object
    Private ThirdSettingObject As Object
    Private FourthSettingObject As Object
    Private FifthSettingObject As Object
    Private SixthSettingObject As Object
    Private SeventhSettingObject As Object
    Private EighthSettingObject As Object
    Private NinthSettingObject As Object
    Private TenthSettingIndex As Integer
    Private FirstAuxValue As Values.ValueType
    Private SecondAuxValue As Values.ValueType
    Private AuxIndex As Integer
    Private ThirdAuxValue As Values.ValueType
    Private FourthAuxValue As Values.ValueType
    Private AuxCount As Integer
    Private _variableLabels As Integer
    ''' <summary>
    ''' Ten Object slots, each Nothing until assigned. Unlike the SettingObject group, all ten are
    ''' typed Object.
    ''' </summary>
    Private FirstOptionObject As Object
    Private SecondOptionObject As Object
    Private ThirdOptionObject As Object
    Private FourthOptionObject As Object
    Private FifthOptionObject As Object
    Private SixthOptionObject As Object
    Private SeventhOptionObject As Object
    Private EighthOptionObject As Object
    Private NinthOptionObject As Object
    Private TenthOptionObject As Object
    Private FirstCaption As String
    Private SecondCaption As String
    Private ThirdCaption As String
    Private FourthCaption As String
    Private FirstValueObject As Object
    Private SecondValueObject As Object
    Private ThirdValueObject As Object
    Private FourthValueObject As Object
    Private FifthValueObject As Object
    Private SixthValueObject As Object
    ''' <summary>
    ''' These ten row indexes and the three column indexes below all start at 0, which is also a
    ''' valid array index. A 0 therefore cannot by itself show that one of them was never set.
    ''' </summary>
    Private FirstRowIndex As Integer
    Private SecondRowIndex As Integer
    Private ThirdRowIndex As Integer
    Private FourthRowIndex As Integer
    Private FifthRowIndex As Integer
    Private SixthRowIndex As Integer
    Private SeventhRowIndex As Integer
    Private EighthRowIndex As Integer
    Private NinthRowIndex As Integer
    Private TenthRowIndex As Integer
    Private FirstColumnIndex As Integer
    Private SecondColumnIndex As Integer
    Private ThirdColumnIndex As Integer
    Private FirstLabelList() As String
    Private SecondLabelList() As String
    ''' <summary>
    ''' Each scalar weight sits next to a same-named list, but the scalar and the array are separate
    ''' fields, so a change to one does not affect the other.
    ''' </summary>
    Private FirstWeight As Double
    Private FirstWeightList() As Double
    Private SecondWeight As Double
    Private SecondWeightList() As Double
    Private FirstNameList() As String
    Private SecondNameList() As String
    Private ExtraValue As Object
    Private ExtraIndex As Integer
    Private _secondLineText As String
    Private ExtraFactors() As Factors.FactorType
    ''' <summary>
    ''' A Double has no unset state of its own, so the value here cannot show whether a seed has
    ''' been stored. That is recorded separately in the Boolean declared below.
    ''' </summary>
    Private RandomSeed As Double
    ''' <summary>
    ''' SeedWasGenerated starts False until it is set.
    ''' </summary>
    Private SeedWasGenerated As Boolean
End Class
End Namespace
