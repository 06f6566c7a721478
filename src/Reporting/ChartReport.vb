' Holds the private per-instance state of ChartReport: numeric settings and counters, text labels,
' and arrays of chart, coefficient, scatter-plot and panel data, with no logic of its own. Option
' Strict Off lets the class convert implicitly between types and bind members of its Object fields
' at run time.
Option Strict Off
Option Explicit On

Namespace Reporting
Partial Friend NotInheritable Class ChartReport
	
	''' <summary>
	''' Fields declared with Dim inside a class are Private, and the numeric ones start at 0 until
	''' assigned.
	''' </summary>
	Dim Ratio As Double
	Dim ChangeFlag As Integer
	Dim IterationCount As Integer
	Dim MinimumValue As Double
	Dim MaximumValue As Double
	Dim PlotCount As Integer
	Dim HeaderPending As Integer
	Dim DisplayMode As Integer
	Dim PlotMode As Integer
	Dim TitleText As String
	Dim SubtitleText As String
	Dim XLabel As String
	Dim YLabel As String
	Dim NoteText As String
	Dim AdjustedRatio As Double
	Dim LabelPrefix As String
	Dim LabelSuffix As String
	Dim StartIndex As Integer
	Dim EndIndex As Integer
	Dim SeriesIndex As Integer
	Dim BaseLevel As Double
	Dim RowIndex As Integer
	Dim ColumnIndex As Integer
	Dim ItemCount As Integer
	Dim BetaIndex As Integer
	Dim DefaultScale As Double
	Dim MaxScale As Double
	Dim MinScale As Double
	Dim ParameterCount As Integer
	Dim ChartId As Integer
	Dim FileName As String
	Dim Position As Integer
	Dim Depth As Integer
	Dim Offset As Integer
	Dim ModelName As String
	Dim SampleCount As Integer
	Dim Columns As Integer
	Dim Rows As Integer
	Dim Width As Integer
	Dim Height As Integer
	Dim Level As Integer
	Dim TotalCount As Integer
	Dim Tolerance As Double
	''' <summary>
	''' These Include, Has, Show and Allow fields are Integer rather than Boolean, so each starts at
	''' 0.
	''' </summary>
	Dim IncludeSecondary As Integer
	Dim IncludePrimary As Integer
	Dim IncludeBase As Integer
	Dim HasSecondaryData As Integer
	Dim HasPrimaryData As Integer
	Dim ShowLegend As Integer
	Dim AllowEdit As Integer
	Dim ShowSummary As Integer
	Dim ErrorMessage As String
	Dim ExportFlag As Integer
	Dim ErrorLimit As Double
	Dim NumberFormat As String
	Dim PercentFormat As String
	Dim ValuePrecision As Integer
	Dim LoopIndex As Integer
	''' <summary>
	''' Arrays declared without bounds stay Nothing until ReDim or an assignment sizes them, so
	''' indexing one before that raises NullReferenceException.
	''' </summary>
	Dim Values() As Double
	Dim Data As TslsDefinitions.ChartData
	Dim Iterations() As TslsDefinitions.FBIterType
	Dim Coefficients() As TslsDefinitions.Coefficient
	Dim IncludeFlags() As Integer
	Dim ChartSettingsState As Reporting2.HeType
	Dim ScatterInput As Reporting2.ScatPlotInType
	''' <summary>
	''' Declared As Object, these two accept any value, and with Option Strict Off member calls on
	''' them resolve only at run time.
	''' </summary>
	Dim UpperBoundValue As Object
	Dim LowerBoundValue As Object
	Dim Factors() As Factors.FactorType
	Dim SecondaryValues() As Double
	Dim Labels() As String
	Dim RowValues() As Object
	Dim Indices() As Integer
	Dim Observed() As Double
	Dim Matrix(,) As Double
	Dim Expected() As Double
	Dim RowNames() As String
	Dim Rulers() As Reporting2.RulerType
	Dim Sections() As Reporting2.SectionListType
	Dim ScatterPlots() As LegendStructures.ScatterPlotType
	Dim ScatterMaker As Reporting2.ScatPlotMakeType
	Dim SeriesNames() As String
	Dim ParameterNames() As String
	Dim ColumnTitles() As String
	Dim ColumnWidths() As Integer
	Dim Style As Reporting2.AxisInfo
	Dim ValueEntries() As Values.ValueType
	Dim AxisTitles() As String
	Dim Cells() As Object
	Dim FirstIndex As Integer
	Dim LastIndex As Integer
	Dim CurrentRow As Integer
	Dim RunCount As Integer
	Dim StepCount As Integer
	Dim TargetName As String
	Dim Panels() As Reporting2.PanelObjType
	Dim OwnerPanel As ZENDEZO.PanelFrm

	''' <summary>
	''' The constructor is empty, so a new instance starts with every field at its type's default
	''' value.
	''' </summary>
	Public Sub New()
	End Sub
End Class
End Namespace
