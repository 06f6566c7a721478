' Holds the private working state of a sealed report class: numeric scalars, one- and
' two-dimensional Double and Integer arrays, label strings, and records typed from the Reporting
' namespaces. Every member is a class-level field, so a value written by one method stays visible
' to every other method of the same instance until it is overwritten. Any method that reads a
' field therefore relies on an earlier call having filled it. Importing System.Math lets its
' functions be called without the Math prefix.
Imports System.Math
Imports VB = Microsoft.VisualBasic

Namespace ZENDEZO
Partial Public NotInheritable Class PrincipalComponentReport

	''' <summary>
	''' Numeric fields start at zero and String fields at Nothing until something assigns them, so
	''' an unassigned value reads as 0 or Nothing rather than failing.
	''' </summary>
	Private Increment As Double
	''' <summary>
	''' Two-dimensional arrays declared with (,) and no bounds stay Nothing until a ReDim sizes
	''' them, so indexing one before that throws a NullReferenceException.
	''' </summary>
	Private XMatrix(,) As Double
	Private SecondaryMatrix(,) As Double
	Private CoefficientMatrix(,) As Double
	''' <summary>
	''' One-dimensional arrays declared without bounds are likewise Nothing until sized, and UBound
	''' on an unsized one throws instead of returning a count.
	''' </summary>
	Private MeanVector() As Double
	Private ScratchValue As Double
	Private BreakParm As Reporting.Reporting2.BreakParmType
	Private ReportTitle As String
	Private LowerLimit As Double
	Private UpperLimit As Double
	Private ColumnIndex As Integer
	Private FactorNames() As String
	Private ColumnScores() As Double
	Private ValueMatrix(,) As Double
	Private CellText As String
	''' <summary>
	''' As an Object array, each cell can hold a number, a string or Nothing, so code reading a cell
	''' must check or convert its type.
	''' </summary>
	Private OutputGrid(,) As Object
	Private ColumnCount As Integer
	Private RowCount As Integer
	Private CellValue As Double
	Private DecimalPlaces As Integer
	Private SumSquares As Double
	Private Variance As Double
	Private StdDeviation As Double
	Private DegreesFreedom As Double
	Private ColumnOrder() As Integer
	Private ProbabilityVector() As Double
	Private Intercept As Double
	Private Slope As Double
	Private Weights() As Double
	Private ParamMatrixB(,) As Double
	Private Residual As Double
	Private ExpectedValues() As Double
	Private LevelCount As Integer
	Private ModelName As String
	Private ResponseCount As Integer
	Private MatrixA(,) As Double
	Private ObservedVector() As Double
	Private ReportLabel As String
	Private FormattedLabel As String
	Private TableType As Integer
	Private PValue As Double
	Private ReportPanel As PanelFrm
	Private ScaleFactor As Double
	Private HeaderInfo As Reporting.Reporting2.HeType
	Private PageCount As Integer
	Private RowsPerPage As Integer
	Private FieldCount As Integer
	Private ScatterPlotInfo As Reporting.Reporting2.ScatPlotInType
	Private EditIndex As Integer
	''' <summary>
	''' Integer arrays hold whole values only; assigning a Double to an element rounds it using
	''' banker's rounding.
	''' </summary>
	Private CodeMatrix(,) As Integer
	Private CodeVector() As Integer
	Private ErrorTerm As Double
	Private GroupCount As Integer
	Private PlotRowCount As Integer
	Private PlotIndex As Integer
	Private YVariableIndex As Integer
	Private XVariableIndex As Integer
	Private PrintedCount As Integer
	Private SumY As Double
	Private SumX As Double
	Private RowIndex As Integer
	Private SelectedSection As Integer
	Private TitlePrefix As String
	Private ScaleOption As Integer
	Private ResidualVector() As Double
	Private SampleSize As Integer
	Private Total As Double
	Private MatPrintSettings As Reporting.MatrixPrintHelpers.MatPrintType
	Private LabelLineCount As Integer
	Private PlotPanelCount As Integer
	Private ScatterRowCount As Integer
	Private LastColumn As Integer
	Private PanelObjects() As Reporting.Reporting2.PanelObjType
	Private RecordArray() As Reporting.Calculation.PlotRecord
	Private Offset As Double
	''' <summary>
	''' Typed as Object, this field accepts any value, and its actual type is known only at run
	''' time.
	''' </summary>
	Private Text As Object
	Private ValueArray() As Object
	Private Options As Reporting.GroupSequentialModule.DendrogramContext
	Private CaseIndexes() As Integer
	Private SquaredValues() As Double
	Private Minimum As Double
	Private Buffer() As Object
	Private ReportKind As Integer
	Private Threshold() As Double
	Private ScaleOffset As Double
	Private PriorWeights() As Double
	Private SecondTitle As String
	Private MatrixC(,) As Double
	Private SectionName As String
	Private CurrentRow As Integer
	Private RowLabels() As String
	Private ColumnLabels() As String
	Private OrderIndex() As Integer
	Private TitleLabels() As String
	Private ReportType As Integer
	''' <summary>
	''' Sized at declaration with upper bound 20, this array holds 21 elements, indexed 0 through
	''' 20, from construction onward, and needs no ReDim before use.
	''' </summary>
	Private Rulers(20) As Reporting.Reporting2.RulerType
	Private LabelRowIndex As Integer
	Private Sigmas() As Double
	Private SectionCount As Integer
	''' <summary>
	''' Upper bound 1 gives two elements, indexes 0 and 1, so an index of 2 or more throws
	''' IndexOutOfRangeException unless the array is first resized.
	''' </summary>
	Private SectionList(1) As Reporting.Reporting2.SectionListType
	Private PlotMode As Integer
	Private RowSpan As Integer
	Private ColumnSpan As Integer
	Private LevelIndex As Integer
	Private PanelFlag As Integer
	Private StepIndex As Integer
	Private IterationCount As Integer
	Private CategoryCount As Integer
	Private BlockCount As Integer
	Private GroupIndex As Integer
	Private ItemCount As Integer
	Private TypeCount As Integer
	Private DefaultLevel As Integer
	Private StdErrors() As Double
	Private ScatterPlots() As Reporting.LegendStructures.ScatterPlotType
	Private OverlayLabel As String
	Private ScatPlotMaker As Reporting.Reporting2.ScatPlotMakeType
	Private Sse As Double
	Private Mse As Double
	Private Rss As Double
	Private Tss As Double
	Private VarianceEstimate As Double
	Private ErrorSum As Double
	Private ScaledDistance As Double
	Private Scale As Double
	Private RawScore As Double
	Private NormalizedScore As Double
	Private FitStatistic As Double
	Private RunningTotal As Double
	Private TotalsVector() As Double
	Private RankIndexes() As Integer
	Private RecordIndex As Integer
	Private ObservedCounts() As Double
	Private ExpectedCounts() As Double
	Private VariableIndex As Integer
	Private Counter As Integer
	Private HeaderCount As Integer
	Private Factors() As Reporting.Factors.FactorType
	Private FirstLabel As String
	Private ValueDefinitions() As Reporting.Values.ValueType
	Private GroupNames() As String
	Private Cells() As Object
	Private OutputText As String
	Private Data() As Object
	Private ObsValues() As Double
	Private ExpValues() As Double
	Private Labels() As String
	Private Score As Double
	Private TaggedValues() As Object
	Private Heading As String
	Private Partials() As Double
	Private SumOfProducts As Double

End Class
End Namespace
