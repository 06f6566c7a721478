' Holds the private state shared by the parts of the partial class ZENDEZO.GSOneMeanT. The state
' includes settings typed by GroupSequentialPlotSetup and GroupSequentialModule, stage and bound
' arrays of Double, Reporting2 report and panel structures, many format and text strings, and a
' long run of Integer display switches. The class is NotInheritable, so no type can derive from
' it. Because it is Partial, every other part of the same class sees these fields directly. Only
' the empty constructor is declared here and no field has an initializer, so each field keeps its
' language default until other members of the class assign it.
Imports Reporting

Namespace ZENDEZO
	Partial Public NotInheritable Class GSOneMeanT
		Private CumulativeValue As Double

		Private Title As String

		Private Subtitle As String

		Private Beta As Double

		Private Label As String

		''' <summary>
		''' Times, Estimates, Boundaries, LowerBounds, UpperBounds and Weights are dynamic arrays
		''' declared without bounds, so each is Nothing until code elsewhere allocates it with ReDim
		''' or assigns an array. Calling UBound on one or indexing it before that raises an
		''' exception.
		''' </summary>
		Private Times() As Double

		Private Estimates() As Double

		Private StageCount As Integer

		Private Power As Double

		Private StageMap() As Integer

		Private Boundaries() As Double

		Private LowerBounds() As Double

		Private UpperBounds() As Double

		Private Weights() As Double

		Private _outputMode As Integer

		Private BreakParams As Reporting2.BreakParmType

		Private FactorList() As Factors.FactorType

		''' <summary>
		''' Grid has rank two, so every access takes a row and a column index. ReDim Preserve on it
		''' can change only the last dimension. Its elements are Object, so numeric use of a cell
		''' needs a conversion.
		''' </summary>
		Private Grid(,) As Object

		Private RowCount As Integer

		Private ColumnCount As Integer

		Private PageIndex As Integer

		Private LowerLimit As Double

		Private UpperLimit As Double

		Private _sampleName As String

		Private FontSize As Integer

		Private Precision As Integer

		Private XAxisTitle As String

		Private _diffFormat As String

		Private FooterText As String

		Private Sig1Format As String

		Private NoteText As String

		Private DfFormat As String

		Private N1Format As String

		Private MaxValFormat As String

		Private PropsActFormat As String

		Private CumulativeFormat As String

		Private TableName As String

		Private ReportName As String

		Private _levelFormat As String

		Private FileName As String

		Private DateText As String

		Private VersionText As String

		Private UserName As String

		''' <summary>
		''' _panelFrm is an object reference, so it stays Nothing until another member of the class
		''' assigns a PanelFrm instance.
		''' </summary>
		Private _panelFrm As PanelFrm

		Private PlotOrder() As Integer

		Private _subjects() As GroupSequentialPlotSetup.GSSubjectType

		Private SequentialSettings As GroupSequentialPlotSetup.GroupSequentialType

		Private MeanSettings As GroupSequentialModule.GSMeanType

		Private FactorSet() As Factors.FactorType

		Private SymbolText As String

		Private UnitText As String

		Private Report As Reporting2.HeType

		''' <summary>
		''' Sigma is set on its own: this class never derives it from another field.
		''' </summary>
		Private Sigma As Double

		Private Sides As Integer

		Private BoxPlot As LegendDrawing.BoxPlotInStructure

		''' <summary>
		''' InputType is an enumeration field, so before any assignment it holds the underlying
		''' value 0, whether or not Enums._InputType names a member with that value.
		''' </summary>
		Private InputType As Enums._InputType

		Private FirstStage As Integer

		Private LastStage As Integer

		Private MaxStages As Integer

		Private CurrentStage As Integer

		Private PageWidth As Integer

		Private ItemCount As Integer

		Private Margin As Integer

		Private Scale As Double

		Private Direction As Integer

		Private ValueSetting As Values.ValueType

		Private FactorVarNo As Integer

		Private ModeText As String

		Private _looks() As GroupSequentialModule.LookType

		Private FactorTable() As Factors.FactorType

		Private KeyText As String

		Private SourceText As String

		Private TargetText As String

		Private Repeats As Integer

		Private _missingValue As Double

		Private Column1Index As Integer

		Private Column2Index As Integer

		Private Column3Index As Integer

		Private SimulationCount As Integer

		Private Column5Index As Integer

		Private Panels() As Reporting2.PanelObjType

		Private RowBuffer() As Object

		Private ItemCount2 As Integer

		Private FirstName As String

		Private SecondName As String

		Private Ratio As Double

		Private Row1 As Integer

		Private Row2 As Integer

		Private Row3 As Integer

		Private PageNames() As String

		Private RulerList() As Reporting2.RulerType

		Private ReportFlag As Integer

		Private Sections() As Reporting2.SectionListType

		Private SectionCount As Integer

		Private LeftMargin As Integer

		Private RightMargin As Integer

		Private TopMargin As Integer

		Private BottomMargin As Integer

		Private Gap As Integer

		Private Offset As Integer

		Private Width As Integer

		Private Height As Integer

		Private Rows As Integer

		Private Columns As Integer

		Private Level As Integer

		Private Depth As Integer

		Private Index As Integer

		''' <summary>
		''' Step is a reserved word in Visual Basic, so the brackets are what let it serve as a
		''' field name. An unqualified use of it elsewhere in the class must keep the brackets,
		''' although Me.Step needs none.
		''' </summary>
		Private [Step] As Integer

		Private Count As Integer

		Private Total As Integer

		Private Minimum As Integer

		''' <summary>
		''' These display switches are declared Integer, not Boolean, so comparisons against them
		''' are numeric, and every one of them is 0 after construction.
		''' </summary>
		Private ShowStageLines As Integer

		Private ShowLowerBounds As Integer

		Private ShowUpperBounds As Integer

		Private SimulationFlag As Integer

		Private ShowSampleSizes As Integer

		Private ShowSpendingValues As Integer

		Private ShowTestStatistics As Integer

		Private ShowCriticalValues As Integer

		Private ShowProbabilities As Integer

		Private ShowInformationRates As Integer

		Private Seed As Integer

		Private ShowFirstStageLines As Integer

		Private ShowFirstLowerBounds As Integer

		Private ShowFirstPanels As Integer

		Private ShowFirstUpperBounds As Integer

		Private ShowFirstSpending As Integer

		Private ShowFirstStatistics As Integer

		Private ShowFirstCritical As Integer

		Private ShowFirstInformation As Integer

		Private ShowMultiStageLines As Integer

		Private ShowMultiLowerBounds As Integer

		Private ShowMultiPanels As Integer

		Private ShowMultiUpperBounds As Integer

		Private ShowMultiFutility As Integer

		Private ShowMultiSampleSizes As Integer

		Private ShowMultiSpending As Integer

		Private Offset2 As Integer

		Private ShowMultiStatistics As Integer

		Private ShowMultiCritical As Integer

		Private ShowMultiProbabilities As Integer

		Private ShowMultiInformation As Integer

		''' <summary>
		''' ScatterPlots, like Panels, Sections and RulerList, is an array of structure types from
		''' other modules that starts as Nothing and needs allocating before its elements can be
		''' filled.
		''' </summary>
		Private ScatterPlots() As LegendStructures.ScatterPlotType

		Private Description As String

		Private Comment As String

		Private Tag2 As Object

		Private Tolerance As Double

		Private Option2 As Integer

		Private Option3 As Integer

		Private Data1 As Object

		Private Data2 As Object

		Private Data3 As Object

		Private Data4 As Object

		Private Data5 As Object

		Private Data6 As Object

		Private Data7 As Object

		Private Data8 As Object

		Private Data9 As Object

		Private Choice As Integer

		Private StartValue As Values.ValueType

		Private EndValue As Values.ValueType

		Private Selected As Integer

		Private MinValue As Values.ValueType

		Private MaxValue As Values.ValueType

		Private Position As Integer

		Private _variableLabelSet As Integer

		Private Item1 As Object

		Private Item2 As Object

		Private Item3 As Object

		Private Item4 As Object

		Private Item5 As Object

		Private Item6 As Object

		Private Item7 As Object

		Private Item8 As Object

		Private Item9 As Object

		Private Item10 As Object

		Private Notes As String

		Private Heading As String

		Private Footnote As String

		Private Remark As String

		Private Value1 As Object

		Private Value2 As Object

		Private Value3 As Object

		Private Value4 As Object

		Private Value5 As Object

		Private Value6 As Object

		Private Code2 As Integer

		Private Code3 As Integer

		Private Code4 As Integer

		Private Code5 As Integer

		Private Code6 As Integer

		Private Code7 As Integer

		Private Code8 As Integer

		Private Code9 As Integer

		Private Code10 As Integer

		Private Code11 As Integer

		Private Code12 As Integer

		Private Code13 As Integer

		Private Code14 As Integer

		Private Labels() As String

		Private Names() As String

		Private Mean As Double

		Private Means() As Double

		Private StdDev As Double

		Private StdDevs() As Double

		Private Headers() As String

		Private Footers() As String

		Private Extra As Object

		Private Version As Integer

		Private SubtitleText As String

		Private FactorLevels() As Factors.FactorType

		''' <summary>
		''' The random seed read from panel item 39, as TextBuilder.CheckVariance and FormatSeed take it.
		''' </summary>
		Private RandomSeed As Double

		''' <summary>
		''' SeedWasGenerated starts False and RandomSeed starts at 0, because the constructor
		''' assigns neither.
		''' </summary>
		Private SeedWasGenerated As Boolean

		''' <summary>
		''' Takes no parameters and runs no statements, so a new instance has 0 in every numeric
		''' field, False in the Boolean, and Nothing in every string, array and Object field. Any
		''' setup the other members rely on must therefore happen after construction and before
		''' those fields are read.
		''' </summary>
		Public Sub New()
		End Sub
	End Class
End Namespace
