' Declares the private per-instance state of GSOneMeanTSM: counters, flags, numeric parameters,
' strings, arrays, untyped Object slots and fields of Reporting types. No code in this file reads
' or writes any of these fields. Visual Basic Imports statements apply to one source file only, so
' the ones at the top add names to this file and nothing else. Each numeric field starts at zero,
' the Boolean at False, and each String, Object and unsized array field at Nothing until code
' assigns it.
Imports System.Drawing.Printing
Imports System.Drawing.Drawing2D
Imports System.Windows.Forms.Control
Imports System.Math
Imports VB = Microsoft.VisualBasic
Imports System.Drawing.Text

Namespace ZENDEZO
Partial Public NotInheritable Class GSOneMeanTSM
	''' <summary>
	''' Starts at zero, so a read before any assignment returns 0.0 rather than failing.
	''' </summary>
	Private _lastResult As Double
	Private ProjectTitle As String
	Private ProjectNote As String
	Private StandardDeviation As Double
	Private OutcomeLabel As String
	''' <summary>
	''' Array fields declared with empty parentheses hold Nothing until ReDim or an assignment gives
	''' them storage, so reading Length or an element first raises NullReferenceException.
	''' </summary>
	Private TimePoints() As Double
	Private Boundaries() As Double
	''' <summary>
	''' This is a separate field from _lookCount, so assigning one leaves the other unchanged.
	''' </summary>
	Private LookCount As Integer
	Private TypeOneError As Double
	Private ZTypes() As Integer
	Private UpperBounds() As Double
	Private LowerBounds() As Double
	Private ZScores() As Double
	Private SpendingValues() As Double
	Private _outputMode As Integer
	Private _breakParameters As Reporting.Reporting2.BreakParmType
	Private FactorList() As Reporting.Factors.FactorType
	''' <summary>
	''' The declaration fixes this array at two dimensions, so ReDim can resize each dimension but
	''' cannot change the rank. An element typed Object needs a conversion before arithmetic.
	''' </summary>
	Private ResultGrid(,) As Object
	''' <summary>
	''' Holds zero by default, so a loop from 0 to RowCount - 1 runs no times until it is set.
	''' </summary>
	Private RowCount As Integer
	Private ColumnCount As Integer
	Private SampleSize As Integer
	Private EffectSize As Double
	Private Significance As Double
	''' <summary>
	''' This is a separate field from ReportTitle, so a value written to one is not seen through the
	''' other.
	''' </summary>
	Private _reportTitle As String
	Private MinSubjects As Integer
	Private MaxSubjects As Integer
	''' <summary>
	''' Starts as Nothing, not as an empty string, until assigned.
	''' </summary>
	Private ReportTitle As String
	Private _numberFormat As String
	Private ConclusionText As String
	Private _sig1StgFormat As String
	Private FootnoteText As String
	Private _dfFormat As String
	Private _n1Format As String
	Private _maxValFormat As String
	Private _propsActFormat As String
	Private _outputFormat As String
	Private AxisYLabel As String
	Private LegendText As String
	Private _percentFormat As String
	Private NoteLabel As String
	Private UnitText As String
	Private FormatText As String
	Private ExportName As String
	Private Panel As PanelFrm
	Private GroupIndexes() As Integer
	Private Subjects() As Reporting.GroupSequentialPlotSetup.GSSubjectType
	Private GroupSequential As Reporting.GroupSequentialPlotSetup.GroupSequentialType
	Private _meanType As Reporting.GroupSequentialModule.GSMeanType
	Private CovariateFactors() As Reporting.Factors.FactorType
	Private ModelName As String
	Private DesignLabel As String
	Private _output As Reporting.Reporting2.HeType
	Private CriticalValue As Double
	Private StageNumber As Integer
	Private BoxPlotLayout As Reporting.LegendDrawing.BoxPlotInStructure
	Private InputMode As Enums._InputType
	Private DecimalPlaces As Integer
	Private IterationLimit As Integer
	Private _completedStages As Integer
	Private _currentStage As Integer
	Private LeftMargin As Integer
	''' <summary>
	''' This is a separate field from LookCount, so it needs its own assignment.
	''' </summary>
	Private _lookCount As Integer
	Private FontSize As Integer
	Private ToleranceValue As Double
	Private ColorIndex As Integer
	Private ReferenceValue As Reporting.Values.ValueType
	Private FactorVarNo As Integer
	Private SelectedItemName As String
	Private _looks() As Reporting.GroupSequentialModule.LookType
	Private InteractionFactors() As Reporting.Factors.FactorType
	Private DataSourceName As String
	Private OutputFolder As String
	Private ScriptText As String
	Private PageIndex As Integer
	Private MissingValue As Double
	Private UpperLimitIndex As Integer
	Private RowIndex As Integer
	Private ColumnIndex As Integer
	Private SimulationCount As Integer
	Private GridStep As Integer
	Private PanelObjects() As Reporting.Reporting2.PanelObjType
	Private SeedValue As Integer
	Private LabelPrefix As String
	Private LabelSuffix As String
	Private AuxiliaryValue As Double
	Private ItemCount As Integer
	Private BatchSize As Integer
	Private RetryCount As Integer
	Private _sectionTitles() As String
	Private RulerList() As Reporting.Reporting2.RulerType
	Private _sectionIndex As Integer
	Private _sectionList() As Reporting.Reporting2.SectionListType
	Private MarginTop As Integer
	Private PaddingLeft As Integer
	Private PaddingRight As Integer
	Private OffsetX As Integer
	Private OffsetY As Integer
	Private ScaleX As Integer
	Private ScaleY As Integer
	Private TickCount As Integer
	Private TickSpacing As Integer
	Private MinorTickCount As Integer
	Private LabelRotation As Integer
	Private LegendColumns As Integer
	Private LegendRows As Integer
	Private PlotWidth As Integer
	Private PlotHeight As Integer
	Private AxisDecimals As Integer
	Private BorderWidth As Integer
	Private LineWidth As Integer
	''' <summary>
	''' Flags of this kind are Integers rather than Booleans, so any nonzero value counts as True
	''' when one is used in a condition, and each starts at 0.
	''' </summary>
	Private _showBoundary As Integer
	Private _showPower As Integer
	Private _showSampleSize As Integer
	Private _simulationFlag As Integer
	Private _showFutility As Integer
	Private _showConfidence As Integer
	Private _showEstimate As Integer
	Private _showTestStatistic As Integer
	Private _showRejectionRule As Integer
	Private _showCrossing As Integer
	Private BinCount As Integer
	Private _showBoundaryTitled As Integer
	Private _showSampleSizeTitled As Integer
	Private _showPanelLayout As Integer
	Private _showSampleSizeSummary As Integer
	Private _showPowerSummary As Integer
	Private _showEstimateSummary As Integer
	Private _showTestStatisticSummary As Integer
	Private _showCrossingSummary As Integer
	Private _showBoundaryRepeat As Integer
	Private _showPowerRepeat As Integer
	Private _showPanelRepeat As Integer
	Private _showSampleSizeRepeat As Integer
	Private _showSpendingRepeat As Integer
	Private _showFutilityRepeat As Integer
	Private _showConfidenceRepeat As Integer
	Private ErrorCode As Integer
	Private _showEstimateRepeat As Integer
	Private _showTestStatisticRepeat As Integer
	Private _showRejectionRepeat As Integer
	Private _showCrossingRepeat As Integer
	Private ScatterPlots() As Reporting.LegendStructures.ScatterPlotType
	Private SecondaryLabel As String
	Private SubjectLabel As String
	''' <summary>
	''' Object fields can hold a value of any type, and reading one back as a specific type needs a
	''' conversion that fails at run time if the stored type does not match.
	''' </summary>
	Private CachedObject As Object
	Private ConfidenceLevel As Double
	Private ProgressValue As Integer
	Private ProgressMax As Integer
	Private ResultHolder As Object
	Private DataHolder As Object
	Private ModelHolder As Object
	Private OptionHolder As Object
	Private StyleHolder As Object
	Private ThemeHolder As Object
	Private LayoutHolder As Object
	Private ExportHolder As Object
	Private PreviewHolder As Object
	Private RunCount As Integer
	Private LowerBoundValue As Reporting.Values.ValueType
	Private UpperBoundValue As Reporting.Values.ValueType
	Private ScaleFactor As Integer
	Private MeanValue As Reporting.Values.ValueType
	Private VarianceValue As Reporting.Values.ValueType
	Private ReferenceIndex As Integer
	Private VariableLabels As Integer
	Private SourceObject As Object
	Private TargetObject As Object
	Private FilterObject As Object
	Private SortObject As Object
	Private GroupObject As Object
	Private MappingObject As Object
	Private TransformObject As Object
	Private ValidatorObject As Object
	Private ComparerObject As Object
	Private ConverterObject As Object
	Private HeadingText As String
	Private SubheadingText As String
	Private TooltipText As String
	Private PlaceholderText As String
	Private ErrorObject As Object
	Private WarningObject As Object
	Private InfoObject As Object
	Private NoteObject As Object
	Private PreviewObject As Object
	Private ResultObject As Object
	''' <summary>
	''' This group of code fields all start at 0, so code that tests one of them sees the zero case
	''' until a value is stored.
	''' </summary>
	Private OptionCode As Integer
	Private ModeCode As Integer
	Private TypeCode As Integer
	Private FormatCode As Integer
	Private StyleCode As Integer
	Private LayoutCode As Integer
	Private ThemeCode As Integer
	Private ExportCode As Integer
	Private FilterCode As Integer
	Private SortCode As Integer
	Private GroupCode As Integer
	Private MappingCode As Integer
	Private TransformCode As Integer
	''' <summary>
	''' Header arrays start as Nothing, like the other unsized arrays in this class, and their
	''' length is not tied to RowCount or ColumnCount by anything declared here.
	''' </summary>
	Private ColumnHeaders() As String
	Private RowHeaders() As String
	Private StepSize As Double
	Private StepSizes() As Double
	Private TargetValue As Double
	Private TargetValues() As Double
	Private TextLines() As String
	Private NoteArray() As String
	Private CacheObject As Object
	Private CacheCount As Integer
	Private _line1bText As String
	Private ResponseFactors() As Reporting.Factors.FactorType
	''' <summary>
	''' This is a Double and separate from the Integer SeedValue, so a seed stored in one is not
	''' carried over to the other.
	''' </summary>
	Private RandomSeed As Double
	''' <summary>
	''' Defaults to False, so before any assignment it reads as though no seed has been generated.
	''' </summary>
	Private SeedWasGenerated As Boolean
End Class
End Namespace
