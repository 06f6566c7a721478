' Holds the whole instance state of the ScatterReport class as a flat set of private fields:
' counts and cursors as Integer, running statistics as Double, captions as String, plus arrays and
' structures typed from the Reporting2, Values, Factors, LegendStructures, MatrixPrintHelpers and
' TslsDefinitions namespaces. The class is Partial, so every field here is shared by all members
' in any part of it, and a member sees whatever an earlier call left behind. Nothing here assigns
' a value: numeric fields start at zero, strings and unsized arrays at Nothing, and fixed-bound
' arrays are allocated per instance. The System.Math import lets members such as Sqrt, Abs and Log
' be called without the Math prefix.
Imports Microsoft.VisualBasic.CompilerServices
Imports System.IO.FileStream
Imports System.Security.AccessControl
Imports System.Math

Namespace Reporting
Partial Friend NotInheritable Class ScatterReport
    ''' <summary>
    ''' String fields start as Nothing, not as text, until some member assigns them.
    ''' </summary>
    Private Title As String
    Private Subtitle As String
    ''' <summary>
    ''' Integer fields are 32-bit; with Visual Basic's default overflow checking, a count pushed
    ''' past 2,147,483,647 raises OverflowException.
    ''' </summary>
    Private RowCount As Integer
    Private ColumnCount As Integer
    Private LoopLimit As Integer
    ''' <summary>
    ''' Double fields never raise on overflow or division: 1/0 gives Infinity and 0/0 gives NaN. Any
    ''' ratio or percentage kept here can carry those values into later sums.
    ''' </summary>
    Private MaxRatio As Double
    Private CumulativePercent As Double
    Private TotalWeight As Double
    Private SummaryText As String
    Private PointStart As Integer
    Private PointEnd As Integer
    Private PointTotal As Integer
    Private CurrentValue As Double
    ''' <summary>
    ''' Running sums like this one start at zero per instance and keep growing across calls unless a
    ''' member resets them.
    ''' </summary>
    Private ValueSum As Double
    Private ValueMax As Double
    Private SquareSum As Double
    Private PrevIndex As Integer
    Private GroupCount As Integer
    Private RowCursor As Integer
    Private Slope As Double
    Private FooterText As String
    Private StdErrorRatio As Double
    Private ResidualRatio As Double
    Private ScaledMean As Double
    Private MeanValue As Double
    Private VarianceEstimate As Double
    Private DegreesOfFreedom As Double
    Private SampleCount As Double
    Private StdError As Double
    Private CrossSum As Double
    Private TotalVariance As Double
    Private ErrorFlag As Integer
    Private SortKey As Integer
    Private PredictedValue As Double
    Private LabelIndex As Integer
    Private ResidualCount As Integer
    Private ValidPoints As Integer
    Private MissingFlag As Integer
    Private WeightedDelta As Double
    Private WeightStep As Double
    Private ObservedValue As Double
    Private ReadStatus As Integer
    Private RowIndex As Integer
    Private EmptyCount As Integer
    Private PlotCount As Integer
    Private TotalWeightSum As Double
    Private MaxColumnDim As Integer
    Private MaxRowDim As Integer
    Private HeaderText As String
    Private ItemCount As Integer
    Private SeriesCount As Integer
    Private ColumnStart As Integer
    Private ColumnEnd As Integer
    Private ColumnTotal As Integer
    Private HeaderRows As Integer
    Private InnerIndex As Integer
    Private ExtraIndex As Integer
    Private XAxisTitle As String
    Private YAxisTitle As String
    Private MinX As Double
    Private MaxX As Double
    Private MinY As Double
    Private ClusterCount As Integer
    Private ClusterIndex As Integer
    Private ColumnCursor As Integer
    Private RowTarget As Integer
    Private RowSpan As Integer
    Private ScaleFactor As Double
    Private FactorIndex As Integer
    Private FactorCount As Integer
    Private LevelCount As Integer
    Private LegendText As String
    Private LogBase As Double
    Private OutputCount As Integer
    Private NoteText As String
    Private PlotRowCount As Integer
    Private UnitLabel As String
    Private FormatText As String
    ''' <summary>
    ''' Short holds only -32768 to 32767, so assigning a larger Integer here fails under the default
    ''' overflow check.
    ''' </summary>
    Private DisplayCode As Short
    Private DegreesFreedomAdjusted As Double
    Private InnerCursor As Integer
    Private LeverageWeight As Double
    Private ReportPrefix As String
    Private BaseIndex As Integer
    Private NewStep As Double
    Private SumSquares As Double
    Private Convergence As Double
    Private Tolerance As Double
    Private Scale As Double
    Private ObservationCount As Integer
    Private LambdaValue As Double
    ''' <summary>
    ''' An Integer count compared with the Double MaxIterationLimit is widened to Double first, so a
    ''' limit such as 25.5 lets the count reach 25 before it exceeds the limit.
    ''' </summary>
    Private IterationCount As Integer
    Private MaxIterations As Integer
    Private SkipFlag As Integer
    Private ColumnLimit As Integer
    Private PanelCode As Integer
    Private SectionCode As Integer
    Private ResultCount As Integer
    Private RowCountTotal As Integer
    Private SpacingRows As Integer
    Private PlotCountD As Integer
    Private PlotCountE As Integer
    Private BlockFactorIndex As Integer
    Private TotalPlotItems As Integer
    Private NonEmptyRowCount As Integer
    Private TickStep As Integer
    Private GridLines As Integer
    Private MarkerSize As Integer
    Private LabelSize As Integer
    Private TitleSize As Integer
    Private FontSize As Integer
    Private PrintMode As Integer
    Private ShowLegend As Integer
    Private ShowGrid As Integer
    Private ShowLabels As Integer
    Private ShowValues As Integer
    Private ShowErrors As Integer
    Private ShowTrend As Integer
    Private ShowCounts As Integer
    Private ShowPercent As Integer
    Private ShowTable As Integer
    Private ShowNotes As Integer
    Private ShowHeader As Integer
    Private ShowFooter As Integer
    Private ShowBorders As Integer
    Private ShowTicks As Integer
    Private ItemLimit As Integer
    Private ItemWeight As Double
    Private WeightColumn As Integer
    Private ValueColumn As Integer
    Private GroupColumn As Integer
    Private CurrentColumn As Integer
    Private VariableCount As Integer
    Private ItemCursor As Integer
    Private MaxValue As Double
    Private PointCount As Integer
    Private AlphaLevel As Double
    Private CriticalValue As Double
    Private MaxIterationLimit As Double
    Private DebugFlag As Integer
    Private HasData As Integer
    Private SelectedValue As Double
    Private ReferenceValue As Double
    Private BaselineValue As Double
    Private CurrentFactor As Integer
    Private FactorTotal As Integer
    Private PreviousIndex As Integer
    Private NonZeroCount As Integer
    Private Capacity As Integer
    Private ExpandStep As Integer
    Private LoopIndex As Integer
    Private NoValue As Integer
    Private ErrorMessage As String
    Private StartRow As Integer
    Private SampleTotal As Integer
    Private SeriesIndex As Integer
    Private BlockSize As Integer
    Private OutputIndex As Integer
    Private PrintState As Reporting2.HeType
    ''' <summary>
    ''' Arithmetic or comparison on Object elements is resolved at run time through the
    ''' Microsoft.VisualBasic.CompilerServices helpers. A wrong element type fails there, not at
    ''' compile time.
    ''' </summary>
    Private RowValues() As Object
    Private PlotInput As Reporting2.ScatPlotInType
    ''' <summary>
    ''' Unsized arrays such as this one are Nothing until a ReDim, and indexing one before that
    ''' throws NullReferenceException.
    ''' </summary>
    Private ScatterPlots() As LegendStructures.ScatterPlotType
    Private PlotInputSecondary As Reporting2.ScatPlotInType
    ''' <summary>
    ''' The number in parentheses is the upper bound, not the length. SectionList(1) has two
    ''' elements, indices 0 and 1.
    ''' </summary>
    Private SectionList(1) As Reporting2.SectionListType
    Private CurrentValueItem As Values.ValueType
    ''' <summary>
    ''' ReDim Preserve on this one-dimensional array keeps existing items when it grows. A plain
    ''' ReDim discards them.
    ''' </summary>
    Private ValueItems() As Values.ValueType
    Private MatrixPrinter As MatrixPrintHelpers.MatPrintType
    Private RowIndices() As Integer
    Private ScatPlotMake As Reporting2.ScatPlotMakeType
    Private ScatPlotMakeAlt As Reporting2.ScatPlotMakeType
    Private CurrentValueAlt As Values.ValueType
    Private PanelSettings As Reporting2.AxisInfo
    Private PanelValues() As Object
    ''' <summary>
    ''' Rulers(9) gives ten elements, indices 0 through 9, created with each instance.
    ''' </summary>
    Private Rulers(9) As Reporting2.RulerType
    Private ObjectValues() As Object
    Private ObjectCells() As Object
    Private Messages() As String
    Private ColumnWeights() As Double
    Private SelectedIndices() As Integer
    Private SortedIndices() As Integer
    Private GroupIndices() As Integer
    Private CellValues() As Object
    ''' <summary>
    ''' Two-dimensional arrays can be resized by ReDim Preserve only in their last dimension.
    ''' Changing the first bound needs a plain ReDim, which clears the contents.
    ''' </summary>
    Private ResultMatrix(,) As Double
    Private Coefficients() As Double
    Private Records() As TslsDefinitions.RecordItem
    Private DesignMatrix(,) As Double
    Private Weights() As Double
    Private ProjectionMatrix(,) As Double
    Private Residuals() As Double
    Private ResidualValues() As Double
    Private PredictedValues() As Object
    Private ObservedValues() As Object
    Private FactorsA() As Factors.FactorType
    Private FactorsB() As Factors.FactorType
    Private FactorsC() As Factors.FactorType
    Private LabelsA() As String
    Private LabelsB() As String
    Private LabelsC() As String
    Private LabelsD() As String
    Private LabelsE() As String
    Private VariableNames() As String
    ''' <summary>
    ''' FormatCodes(6) holds seven strings, indices 0 through 6, each Nothing until set.
    ''' </summary>
    Private FormatCodes(6) As String
    Private PanelObjects() As Reporting2.PanelObjType
    Private PanelForm As ZENDEZO.PanelFrm
    Private RecordMeans() As Double
    Private RecordDeviations() As Double
    Private ColumnNames() As String
    Private ColumnIndices() As Integer
    Private RowNames() As String
    Private RowValuesA() As Double
    ''' <summary>
    ''' Typed as Object, so whatever is stored here is reached through late binding.
    ''' </summary>
    Private StateObject As Object
    Private ColumnAverages() As Double
    Private ColumnSums() As Double
    Private ColumnMinimums() As Double
    Private ColumnMaximums() As Double
    Private RowLabels() As String
    Private ColumnHeaders() As String
    ''' <summary>
    ''' ReportTable follows the same two-dimensional ReDim rules as ResultMatrix.
    ''' </summary>
    Private ReportTable(,) As Double
    Private RowKeys() As String
    Private ColumnFooters() As String
    Private FrequencyTable(,) As Double
    Private ColumnTitles() As String
    Private RowTitles() As String
    ''' <summary>
    ''' ResultValues is Nothing until a ReDim sizes it, like the other unsized arrays.
    ''' </summary>
    Private ResultValues() As Double
End Class
End Namespace
