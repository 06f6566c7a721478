' Declares only private instance fields of a Partial class and no methods, so it defines storage
' that is visible to every part of the class. Nothing here assigns a value, so numeric fields
' start at zero, strings and unsized arrays at Nothing, and structure fields at their defaults.
' Option Strict Off allows late binding and implicit narrowing conversions on these fields, and
' Option Explicit On still requires every variable to be declared.
Option Strict Off
Option Explicit On

Namespace Reporting
Partial Friend NotInheritable Class ReportBuilder9

    Dim MinimumValue As Double
    Dim MaximumValue As Double
    Dim MeanValue As Double
    Dim StandardDeviation As Double

    Dim Title As String
    Dim Variance As Double
    Dim ColumnNames() As String
    Dim SelectedSample As RegressionModule.AxisSettings
    Dim DefaultFlag As Integer
    Dim MedianValue As Double

    ''' <summary>
    ''' This array has no bounds, so it is Nothing until a ReDim or assignment. Indexing it before
    ''' then throws a NullReferenceException, and the same holds for every unsized array below.
    ''' </summary>
    Dim SampleValues() As Double

    Dim XAxisLabel As String
    Dim BottomPercent As Double
    Dim ResidualValue As Double
    Dim FileName As String
    Dim OutputPath As String
    Dim OuterPercent As Double
    ''' <summary>
    ''' The bound 1 gives two elements, indices 0 and 1. This array is separate from _factors, which
    ''' has the same type and size.
    ''' </summary>
    Dim Factors(1) As Factors.FactorType
    Dim NumberFormat As String
    Dim ValueFormat As String
    Dim DepthFormat As String
    Dim CoordinateFormat As String
    Dim NoteText As String

    ''' <summary>
    ''' This field is Nothing until it is assigned, so any member call on it before then fails.
    ''' </summary>
    Dim _panelForm As ZENDEZO.PanelFrm

    Dim ConfidenceLevel As Double
    Dim PValue As Double

    Dim ReportText As String

    Dim RowIndices() As Integer
    Dim LabelNames() As String

    Dim FirstIndex As Integer
    Dim SecondIndex As Integer
    Dim IsOutsideRange As Integer
    Dim PlotWidth As Integer
    Dim PlotHeight As Integer

    Dim HeTestOptions As Reporting2.HeType

    Dim SelectedTest As Integer

    Dim ScatterInputs() As Reporting2.ScatPlotInType

    Dim ColumnCount As Integer

    ''' <summary>
    ''' This field is distinct from _rowCount, even though VB names ignore case, because the
    ''' underscore makes the names different.
    ''' </summary>
    Dim RowCount As Integer
    Dim DecimalPlaces As Integer

    Dim Statistic As Double
    Dim CriticalValue As Double
    Dim Alpha As Double
    Dim DegreesOfFreedom As Integer
    Dim InnerValue As Double

    Dim SampleCountA As Integer
    Dim SampleCountB As Integer
    Dim RankSumCount As Integer

    Dim ZScore As Double
    Dim EffectSize As Double

    Dim MannWhitneyResult As GroupSequentialModule.MannWhitneytype
    Dim MannWhitneyExact As GroupSequentialModule.MannWhitneytype
    Dim MannWhitneyCorrected As GroupSequentialModule.MannWhitneytype

    Dim NormalityResult As NormalityTests.NormTestType
    Dim NormalityShapiro As NormalityTests.NormTestType

    Dim ObservationCount As Integer

    Dim ParameterCount As Integer
    Dim ClusterAssignments() As Integer

    Dim IterationCount As Integer
    Dim MaxIterations As Integer

    Dim ConvergenceCount As Integer
    Dim ColumnIndex As Integer
    ''' <summary>
    ''' This field is separate from RowCount, so writing one never updates the other.
    ''' </summary>
    Dim _rowCount As Integer
    Dim PageNumber As Integer
    Dim PageCount As Integer
    Dim TableRowCount As Integer


    Dim _panelObjects() As Reporting2.PanelObjType

    Dim ControlCount As Integer

    Dim CurrentSample As RegressionModule.AxisSettings

    Dim XValues() As Double
    Dim YValues() As Double

    Dim SourceName As String
    Dim ExportFormat As String

    ''' <summary>
    ''' This field is a separate Double from MeanValue, and Median is likewise separate from
    ''' MedianValue.
    ''' </summary>
    Dim Mean As Double
    Dim Median As Double
    Dim AbsDelta As Double
    Dim UpperQuartile As Double
    Dim Skewness As Double
    Dim Kurtosis As Double
    Dim Range As Double


    Dim SortOrder As Integer



    ''' <summary>
    ''' The bound 3 allocates four AxisSettings entries, indices 0 to 3, when the instance is
    ''' created.
    ''' </summary>
    Dim SampleList(3) As RegressionModule.AxisSettings

    Dim MidPoint As Double
    Dim DisplayName As String
    Dim SelectedIndex As Integer

    Dim FirstNames() As String
    Dim SecondNames() As String


    ''' <summary>
    ''' The bound 16 gives seventeen RulerType slots, indices 0 to 16. _rulerCount is a separate
    ''' integer that this array does not update.
    ''' </summary>
    Dim _rulers(16) As Reporting2.RulerType
    Dim Offset As Double
    Dim Precision As Integer

    Dim LeftMargin As Double
    Dim Divisions As Double


    Dim _rulerCount As Integer
    Dim _sectionLists(1) As Reporting2.SectionListType
    Dim Curves() As RegressionModule.Segment


    Dim Level As Integer
    Dim Depth As Integer

    Dim Rank As Integer
    Dim Seed As Integer
    Dim Iteration As Integer

    ''' <summary>
    ''' The name is bracketed because Step is a VB keyword, and code must write it as [Step]
    ''' wherever it could be read as the keyword.
    ''' </summary>
    Dim [Step] As Integer
    Dim Mode As Integer
    Dim Flags As Integer
    Dim MarkerSize As Integer
    Dim LineWidth As Integer
    Dim FontSize As Integer
    Dim TickCount As Integer
    Dim GridSpacing As Integer
    Dim ColorIndex As Integer
    Dim ScaleFactor As Integer
    Dim Margin As Integer
    Dim Padding As Integer

    Dim ScatterPlots() As LegendStructures.ScatterPlotType
    Dim ChartCaption As String

    ''' <summary>
    ''' The bound 4 allocates five ScatPlotMakeType slots, indices 0 to 4.
    ''' </summary>
    Dim PlotBuilders(4) As Reporting2.ScatPlotMakeType
    Dim Slope As Double
    Dim Intercept As Double
    Dim Correlation As Double
    Dim RSquared As Double

    Dim Bandwidth As Double

    Dim BinCount As Integer


    Dim Epsilon2 As Double
    Dim MaxX As Double
    Dim LeftSlope As Double
    Dim StartSample As RegressionModule.AxisSettings
    Dim Config As RegressionModule.AxisSettings

    Dim Lambda As Double
    Dim Beta As Double
    Dim Gamma As Double
    Dim Epsilon As Double

    Dim SampleIndex As Integer
    Dim VariableIndex As Integer

    Dim ReadingValues() As Values.ValueType


    Dim Threshold As Double
    Dim Deviation As Double

    ''' <summary>
    ''' This array holds four strings, indices 0 to 3, and each starts as Nothing.
    ''' </summary>
    Dim Headers(3) As String
    Dim ColumnWidth As Integer

    Dim ScaleValue As Double

    Dim Rows() As RegressionModule.Observation
    ''' <summary>
    ''' With no As clause, this field is typed Object. Under Option Strict Off, calls on it are
    ''' resolved at run time, so a wrong member name fails only when the call executes.
    ''' </summary>
    Dim SelectedItem
    Dim ItemList() As Object
    Dim Locale As String
    Dim LookupKeys() As Object

    ''' <summary>
    ''' This is a two-dimensional array and stays Nothing until both bounds are set by ReDim or
    ''' assignment.
    ''' </summary>
    Dim Matrix(,) As Double
    Dim TableCells As Object()
    Dim Comment As String

    Dim Scale As Double
    Dim Shift As Double

    Dim _factors(1) As Factors.FactorType
    Dim Probability As Double

    Dim Quantile As Double
    Dim TailProbability As Double

    Dim AlternativeHypothesis As ZENDEZO.Enums._AlternativeHypo

    Dim Moment As Double
    Dim Residual As Double
    Dim Coefficient As Double
    Dim Sensitivity As Double
    Dim Cycle As Integer


    Dim Penalty As Double
    Dim Revision As Integer

End Class
End Namespace
