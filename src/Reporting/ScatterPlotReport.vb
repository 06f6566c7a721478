' Declares the working state of a report class that, judging by its field types, handles scatter
' plots, matrix printing and statistical values. Every field here is a class-level Dim, so it is
' private to the class but visible to every member of it. The fields are scalars for text, counts,
' sums and ratios, plus arrays and structured values from the Reporting2, Values, Factors,
' LegendStructures, TslsDefinitions and MatrixPrintHelpers namespaces. Because no initial values
' are given, each field starts at its type's default until some member assigns it.
Namespace Reporting
Partial Friend NotInheritable Class ScatterPlotReport
    ''' <summary>
    ''' A string field starts as Nothing, not an empty string, so string members called on it before
    ''' assignment throw NullReferenceException.
    ''' </summary>
    Dim HeaderText As String
    Dim FooterText As String
    ''' <summary>
    ''' Integer fields start at 0, so any width, height or margin arithmetic that runs before
    ''' assignment works with zeros.
    ''' </summary>
    Dim PageWidth As Integer
    Dim PageHeight As Integer
    Dim LeftMargin As Integer
    ''' <summary>
    ''' Double fields start at 0.0. Dividing by one that was never assigned gives Infinity or NaN
    ''' rather than raising an exception, so ratios can go wrong silently.
    ''' </summary>
    Dim MaxRatio As Double
    Dim CumulativePercent As Double
    Dim TotalFrequency As Double
    Dim ScaleFactor As Double
    Dim ValueText As String
    Dim ColumnCount As Integer
    Dim RowCount As Integer
    Dim RowTotal As Integer
    Dim CellValue As Double
    Dim ValueSum As Double
    Dim ValueMax As Double
    Dim SumOfSquares As Double
    Dim ColumnLimit As Integer
    Dim RowIndex As Integer
    Dim ScaledWeight As Double
    Dim NoteLine As String
    Dim MeanValue As Double
    Dim StdDevRatio As Double
    Dim RatioValue As Double
    Dim SlopeValue As Double
    Dim SqrtSlope As Double
    Dim SlopeRatio As Double
    Dim DenominatorValue As Double
    Dim ObservationCount As Double
    Dim StdError As Double
    Dim SumXY As Double
    Dim ChiSquare As Double
    Dim PassCount As Integer
    Dim GroupIndex As Integer
    Dim RunningSum As Double
    Dim CurrentGroup As Integer
    Dim PositiveCount As Integer
    Dim ValidCount As Integer
    Dim SkipFlag As Integer
    Dim Correction As Double
    Dim Weight As Double
    Dim CurrentObservation As Double
    Dim ErrorCode As Integer
    Dim RowNumber As Integer
    Dim LastRowIndex As Integer
    Dim SelectedCount As Integer
    Dim TotalWeight As Double
    Dim ColumnMax As Integer
    Dim RowMax As Integer
    Dim Label1 As String
    Dim DisplayPage As Integer
    Dim SectionCount As Integer
    Dim SeriesCount As Integer
    Dim ItemCount As Integer
    Dim ParamCount As Integer
    Dim Level As Integer
    Dim CurrentRow As Integer
    Dim ColumnIndex As Integer
    Dim Caption As String
    Dim Subtitle As String
    Dim SectionWeight As Double
    Dim RangeLow As Double
    Dim RangeHigh As Double
    Dim TickCount As Integer
    Dim MinTicks As Integer
    Dim ColumnOffset As Integer
    Dim RowOffset As Integer
    Dim ColumnFlag As Integer
    Dim MeanDelta As Double
    Dim ColumnWidth As Integer
    Dim ReportColumns As Integer
    Dim ReportRows As Integer
    Dim ErrorText As String
    Dim AverageValue As Double
    Dim GroupCount As Integer
    Dim ItemIndex As Integer
    Dim StatusText As String
    Dim ColumnCursor As Integer
    Dim AxisLabel As String
    Dim LegendText As String
    ''' <summary>
    ''' Short holds only -32768 to 32767. With Visual Basic's default overflow checking, assigning a
    ''' larger Integer here throws OverflowException.
    ''' </summary>
    Dim ShortValue As Short
    Dim DegreesOfFreedom As Double
    Dim TotalCount As Integer
    Dim CellIndex As Integer
    Dim InverseValue As Double
    Dim TitlePrefix As String
    Dim ChartIndex As Integer
    Dim ActiveSeriesIndex As Integer
    Dim ColumnSelector As Integer
    Dim HasResults As Integer
    Dim ZeroIndex As Integer
    Dim TableNumber As Integer
    Dim SymbolIndex As Integer
    Dim FlagA As Integer
    Dim FlagB As Integer
    Dim ArgCount As Integer
    Dim BoxIndex As Integer
    Dim OutIndex As Integer
    Dim IntervalCount As Integer
    Dim PrintMode As Integer
    Dim DataRowCount As Integer
    Dim ColumnsTotal As Integer
    Dim StartRow As Integer
    Dim MarkerCount As Integer
    Dim PanelCode As Integer
    Dim SeriesLength As Integer
    Dim IndexBase As Integer
    Dim ValueLength As Integer
    Dim HeadCount As Integer
    Dim ColumnNumber As Integer
    Dim RowCapacity As Integer
    Dim ParamIndex As Integer
    Dim ScanCount As Integer
    Dim LineCount As Integer
    Dim BarCount As Integer
    Dim NoteCount As Integer
    Dim ShowStatistics As Integer
    Dim TableIndex As Integer
    Dim PageCount As Integer
    Dim FillCount As Integer
    Dim GroupSize As Integer
    Dim RowTotalCount As Integer
    Dim StepCount As Integer
    Dim MaxRecords As Integer
    Dim CurrentWeight As Double
    Dim WeightColumn As Integer
    Dim ValueColumn As Integer
    Dim LabelColumn As Integer
    Dim FirstIndex As Integer
    Dim LastIndex As Integer
    Dim ColumnsHeaderCount As Integer
    Dim ThresholdValue As Double
    Dim ExtraCount As Integer
    Dim ErrorCount As Integer
    Dim RowCursor As Integer
    Dim ErrorMessage As String
    Dim SeriesDefined As Integer
    Dim SampleSize As Integer
    Dim MaxSamples As Integer
    Dim ItemTotal As Integer
    Dim ReportBuffer As Reporting2.HeType
    ''' <summary>
    ''' Arrays declared without bounds are Nothing until ReDim or an assignment gives them storage.
    ''' Indexing or reading Length first throws NullReferenceException.
    ''' </summary>
    Dim RowValues As Object()
    Dim PlotInput As Reporting2.ScatPlotInType
    Dim PlotSeries As LegendStructures.ScatterPlotType()
    Dim PlotOutput As Reporting2.ScatPlotInType
    ''' <summary>
    ''' The bound in SectionList(1) is an upper bound, so the array is created with each new
    ''' instance and has two elements, at indices 0 and 1.
    ''' </summary>
    Dim SectionList(1) As Reporting2.SectionListType
    Dim ValueItem As Values.ValueType
    Dim ValueItems() As Values.ValueType
    Dim MatrixPrinter As MatrixPrintHelpers.MatPrintType
    Dim RowIndexMap() As Integer
    Dim PlotMaker As Reporting2.ScatPlotMakeType
    Dim PlotBuilder As Reporting2.ScatPlotMakeType
    Dim ValueItemTemp As Values.ValueType
    Dim ParamSetting As Reporting2.AxisInfo
    ''' <summary>
    ''' Rulers(9) is allocated with ten elements, indices 0 through 9, so a loop over it must stop
    ''' at 9, not 10.
    ''' </summary>
    Dim Rulers(9) As Reporting2.RulerType
    Dim ColumnValues() As Object
    Dim ColumnDisplayValues() As Object
    Dim TextTable() As String
    Dim ColumnSums() As Double
    Dim SortedIndex() As Integer
    Dim FilteredIndex() As Integer
    Dim GroupRows() As Integer
    Dim DataValues() As Object
    ''' <summary>
    ''' This array is two-dimensional and its rank cannot change. ReDim Preserve can resize only the
    ''' last dimension, so growing the first dimension means a plain ReDim, which drops the existing
    ''' contents.
    ''' </summary>
    Dim CrossProducts(,) As Double
    Dim ColumnMeans() As Double
    Dim Series() As TslsDefinitions.RecordItem
    Dim DesignMatrix(,) As Double
    Dim RowWeights() As Double
    Dim InputMatrix(,) As Double
    Dim ResidualValues() As Double
    Dim FittedValues() As Double
    Dim ComputedValues() As Object
    Dim OriginalValues() As Object
    Dim FactorsA() As Factors.FactorType
    Dim FactorsB() As Factors.FactorType
    Dim FactorsC() As Factors.FactorType
    Dim AxisNames() As String
    Dim RowNames() As String
    Dim ColumnNames() As String
    Dim ModeNames() As String
    Dim ColumnLabels() As String
    Dim RowLabels() As String
    ''' <summary>
    ''' FormatStrings(6) holds seven slots, indices 0 through 6, and each slot is Nothing until
    ''' filled.
    ''' </summary>
    Dim FormatStrings(6) As String
    Dim PanelObjects() As Reporting2.PanelObjType
    ''' <summary>
    ''' The panel reference is Nothing until assigned, so code that shows or updates it must set it
    ''' first.
    ''' </summary>
    Dim Panel As ZENDEZO.PanelFrm
    Dim ContextObject As Object
    Dim ObservedValues() As Double
    Dim ExpectedValues() As Double
    Dim ColumnTitles() As String
    Dim CategoryCodes() As Integer
    Dim RowTitles() As String
    Dim Coefficients() As Double
    Dim MinValues() As Double
    Dim MaxValues() As Double
    Dim RowHeaders() As String
    Dim CornerLabels() As String
    Dim MatrixData(,) As Double
    Dim RowStubs() As String
    Dim ColumnStubs() As String
    Dim StatTable(,) As Double
    Dim GroupLabels() As String
    Dim ExtraValues() As Object
    Dim HeaderLabels() As String
    ''' <summary>
    ''' These trailing Integer fields also start at 0, so 0 is their value until some member sets
    ''' them.
    ''' </summary>
    Dim OutputFlags As Integer
    Dim TraceLevel As Integer
    Dim PrintRow As Integer
    Dim StatusCode As Integer
End Class
End Namespace
