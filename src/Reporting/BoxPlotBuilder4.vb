' Declares the private state of a sealed, Friend partial class in the Reporting namespace. It
' holds only fields, with no methods, constructors or initializers. Because nothing here assigns a
' value, every field begins at its type's default and keeps it until some code writes to it. No
' declaration links one field to another, so sizes, ranges and pairings hold only if the code that
' writes them keeps them. No field is Shared, so each instance keeps its own copy of every value.
Namespace Reporting
    Partial Friend NotInheritable Class BoxPlotBuilder4
        ''' <summary>
        ''' Numeric fields start at zero until assigned, and nothing here checks that LowerLimit
        ''' stays below UpperLimit, so code that reads them must not assume a valid range.
        ''' </summary>
        Private LowerLimit As Double
        ''' <summary>
        ''' String fields start as Nothing. The &amp; operator treats Nothing as empty text, but
        ''' member calls such as Length throw until a value is assigned.
        ''' </summary>
        Private TitleText As String
        Private SubtitleText As String
        Private UpperLimit As Double
        Private FooterText As String
        ''' <summary>
        ''' Integer fields such as PageWidth and PageHeight use checked arithmetic by default in
        ''' Visual Basic, so a product like 50000 * 50000 exceeds 2,147,483,647 and raises
        ''' OverflowException rather than wrapping.
        ''' </summary>
        Private PageWidth As Integer
        Private PageHeight As Integer
        Private BreakParams As Reporting2.BreakParmType
        ''' <summary>
        ''' Array fields stay Nothing until assigned, so reading Length or an element before then
        ''' throws a NullReferenceException.
        ''' </summary>
        Private Factors As Factors.FactorType()
        ''' <summary>
        ''' FactorLevels is a two-dimensional Object array, so each element needs a cast or late
        ''' binding to reach its real type.
        ''' </summary>
        Private FactorLevels(,) As Object
        Private RowStatus As Integer
        Private FirstGroupCode As Integer
        Private SecondGroupCode As Integer
        Private MinValue As Double
        Private MaxValue As Double
        Private AxisLabel As String
        Private StartRow As Integer
        Private ValuePrecision As Integer
        Private ReportName As String
        Private ReportPrefix As String
        Private FirstGroupLabel As String
        Private SecondGroupLabel As String
        Private ResultTextOne As String
        Private ResultTextTwo As String
        Private ResultSummary As String
        Private ConclusionText As String
        ''' <summary>
        ''' ReportPanel is declared without WithEvents, so no method can attach to its events with a
        ''' Handles clause, and any handler must be wired with AddHandler.
        ''' </summary>
        Private ReportPanel As ZENDEZO.PanelFrm
        Private SecondaryFactors As Factors.FactorType()
        Private HeSettings As Reporting2.HeType
        ''' <summary>
        ''' ScaleFactor, Tolerance and Threshold read as zero before assignment, so any value
        ''' multiplied by ScaleFactor at that point comes out as zero.
        ''' </summary>
        Private ScaleFactor As Double
        Private Tolerance As Double
        Private Threshold As Double
        Private BoxPlotInput As LegendDrawing.BoxPlotInStructure
        ''' <summary>
        ''' An Enum field starts at the numeric value zero, whether or not the enumeration defines a
        ''' member with that value.
        ''' </summary>
        Private InputType As ZENDEZO.Enums._InputType
        ''' <summary>
        ''' If DecimalPlaces, ValuePrecision or PrecisionDigits is passed as the digit count to
        ''' Math.Round on a Double, it must lie between 0 and 15, or the call throws
        ''' ArgumentOutOfRangeException.
        ''' </summary>
        Private DecimalPlaces As Integer
        Private Offset As Double
        Private XAxisTitle As String
        Private YAxisTitle As String
        Private SeriesName As String
        ''' <summary>
        ''' OutputPath, ExportFolder and ExportFileName start as Nothing, and Path.Combine throws
        ''' ArgumentNullException when given Nothing, even though the &amp; operator accepts it.
        ''' </summary>
        Private OutputPath As String
        Private VarianceOption As GroupSequentialModule.EqualVarianceType
        Private GroupOneStats As GroupSequentialModule.MeanType
        Private GroupTwoStats As GroupSequentialModule.MeanType
        Private GroupCount As Integer
        Private GroupOneValues As Double()
        Private GroupTwoValues As Double()
        Private MannWhitneySettings As GroupSequentialModule.MannWhitneytype
        Private RowIndices As Integer()
        Private NormalityTestOne As NormalityTests.NormTestType
        Private NormalityTestTwo As NormalityTests.NormTestType
        Private ValueColumn As Integer
        Private LabelColumn As Integer
        Private GroupOneCount As Integer
        ''' <summary>
        ''' A Visual Basic array declared with upper bound LastIndex holds LastIndex + 1 elements,
        ''' so a bound of 4 gives indices 0 through 4 and five elements in all.
        ''' </summary>
        Private LastIndex As Integer
        Private SampleCount As Integer
        Private PanelObjects As Reporting2.PanelObjType()
        Private RawValues As Object()
        ''' <summary>
        ''' MeanDifference, StandardDeviation and PooledVariance are Doubles, so dividing by one of
        ''' them while it is zero returns Infinity or NaN instead of throwing. For example, 1.0 /
        ''' 0.0 is Infinity and 0.0 / 0.0 is NaN, and NaN compares unequal even to itself.
        ''' </summary>
        Private MeanDifference As Double
        Private StandardDeviation As Double
        Private PooledVariance As Double
        Private ResultLineOne As String
        Private ResultLineTwo As String
        Private PrecisionDigits As Integer
        Private TestStatistic As Double
        Private CurrentRow As Integer
        ''' <summary>
        ''' A For loop from StartIndex To EndIndex includes both ends and runs zero times when
        ''' StartIndex is greater than EndIndex; with both still zero it runs once, for index 0.
        ''' </summary>
        Private StartIndex As Integer
        Private EndIndex As Integer
        ''' <summary>
        ''' ReDim on NoteTexts without Preserve discards every earlier element, and the new String
        ''' elements start as Nothing.
        ''' </summary>
        Private NoteTexts As String()
        Private ColumnOne As Integer
        Private ColumnTwo As Integer
        Private T2Settings As TslsDefinitions.T2Type
        Private Rulers As Reporting2.RulerType()
        Private RulerCount As Integer
        Private Sections As Reporting2.SectionListType()
        Private SectionIndex As Integer
        Private MarginLeft As Integer
        Private MarginRight As Integer
        Private MarginTop As Integer
        Private MarginBottom As Integer
        Private LegendX As Integer
        Private LegendY As Integer
        Private TitleFontSize As Integer
        Private LabelFontSize As Integer
        Private TickCount As Integer
        Private TickSpacing As Integer
        Private PlotWidth As Integer
        Private PlotHeight As Integer
        Private BarWidth As Integer
        Private BarGap As Integer
        Private MarkerSize As Integer
        Private LineWeight As Integer
        Private GridLines As Integer
        Private OutlierCount As Integer
        Private FilterIndex As Integer
        Private ScatterXMin As Double
        Private ScatterYMin As Double
        ''' <summary>
        ''' ScatterX and ScatterY are separate arrays with no shared length, so code that pairs
        ''' ScatterX(i) with ScatterY(i) must check the bounds of both.
        ''' </summary>
        Private ScatterPlots As LegendStructures.ScatterPlotType()
        Private ScatterX As Double()
        Private ScatterY As Double()
        Private Correlation As Double
        Private Slope As Double
        Private Intercept As Double
        Private RSquared As Double
        Private SeriesItems As PlotStructures.AlphaResult()
        Private ExportFileName As String
        Private ExportFolder As String
        Private TTestSettings As GroupSequentialModule.Ttest2TwoMeansType
        ''' <summary>
        ''' TTestResult is declared As Object, so any value can be stored in it and reading its
        ''' members needs a cast or late binding.
        ''' </summary>
        Private TTestResult As Object
        Private PValue As Double
        Private CurrentFactorIndex As Integer
        Private CurrentLevelIndex As Integer
        ''' <summary>
        ''' Member access on these Object fields is late bound when Option Strict is Off, so a
        ''' misspelled or absent member fails only at run time, with MissingMemberException. With
        ''' Option Strict On, such calls do not compile.
        ''' </summary>
        Private LeftLabelObject As Object
        Private RightLabelObject As Object
        Private HeaderObject As Object
        Private FooterObject As Object
        Private AxisObject As Object
        Private LegendObject As Object
        Private GridObject As Object
        Private SeriesObject As Object
        Private MarkerObject As Object
        Private ValueIndex As Integer
        Private CellValue As Values.ValueType
        Private CellLabel As Values.ValueType
        Private CellIndex As Integer
        Private HeaderValue As Values.ValueType
        Private FooterValue As Values.ValueType
        Private RowOffset As Integer
        Private ColumnOffset As Integer
        Private ChartOptionsA As Object
        Private ChartOptionsB As Object
        Private ChartOptionsC As Object
        Private ChartOptionsD As Object
        Private ChartOptionsE As Object
        Private ChartOptionsF As Object
        Private ChartOptionsG As Object
        Private ChartOptionsH As Object
        Private ChartOptionsI As Object
        Private ChartOptionsJ As Object
        Private HeaderLineOne As String
        Private HeaderLineTwo As String
        Private HeaderLineThree As String
        Private HeaderLineFour As String
        Private ItemObjectA As Object
        Private ItemObjectB As Object
        Private ItemObjectC As Object
        Private ItemObjectD As Object
        Private ItemObjectE As Object
        Private ItemObjectF As Object
        Private ItemObjectG As Object
        Private ItemCountA As Integer
        Private ItemCountB As Integer
        Private ItemCountC As Integer
        Private ItemCountD As Integer
        Private ItemCountE As Integer
        Private ItemCountF As Integer
        Private ItemCountG As Integer
        Private ItemCountH As Integer
        Private ItemCountI As Integer
        Private ItemCountJ As Integer
        Private ItemCountK As Integer
        Private ItemCountL As Integer
        Private ItemCountM As Integer
        ''' <summary>
        ''' The group-one arrays for labels, data, ranks and names are declared independently of
        ''' each other and of their group-two counterparts, so nothing in these declarations keeps
        ''' their lengths equal.
        ''' </summary>
        Private GroupOneLabels As String()
        Private GroupTwoLabels As String()
        Private GroupOneData As Double()
        Private GroupOneScale As Double
        Private GroupOneRanks As Double()
        Private GroupTwoData As Double()
        Private GroupTwoScale As Double
        Private GroupTwoRanks As Double()
        Private GroupOneNames As String()
        Private GroupTwoNames As String()
        ''' <summary>
        ''' ResultMatrix is rectangular, not jagged, so every row has the same number of columns.
        ''' </summary>
        Private ResultMatrix(,) As Double
        ''' <summary>
        ''' Assigning a Double or Integer to CurrentValue boxes it. A later CDbl or CInt converts it
        ''' back and throws InvalidCastException if the stored value cannot be converted.
        ''' </summary>
        Private CurrentValue As Object
        Private ResultCount As Integer
        Private FactorSummary As String
        Private PrimaryFactors As Factors.FactorType()
        ''' <summary>
        ''' Percentage has no declared range, so values below 0 or above 100 are stored without
        ''' complaint.
        ''' </summary>
        Private Percentage As Double
        ''' <summary>
        ''' IsComplete starts False, the default for Boolean fields, until code sets it.
        ''' </summary>
        Private IsComplete As Boolean
    End Class
End Namespace
