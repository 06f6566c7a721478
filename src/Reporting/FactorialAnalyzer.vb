' Declares the private working state of FactorialAnalyzer, a sealed class visible only within its
' assembly. The state is made of scalar settings and counters, string captions, and one-, two- and
' three-dimensional arrays of numbers, labels and report types. The declarations hold no logic, so
' nothing here fixes an order of calls, and each field keeps its type's default until it is
' assigned. Fields declared with Dim at class level are Private, so only code of this class reads
' or writes them.
Namespace Reporting
Partial Friend NotInheritable Class FactorialAnalyzer
    ''' <summary>
    ''' Numeric fields start at zero, and String and Object fields start as Nothing. No constructor
    ''' is declared here to set them, so a margin, count or bound holds only its default until some
    ''' assignment runs.
    ''' </summary>
    Dim TitleText As String
    Dim CurrentValue As Double
    Dim ColumnIndex2 As Integer
    Dim ColumnCount As Integer
    Dim Left As Integer
    Dim PageCount As Integer
    Dim FontName As String
    Dim LabelText As String
    Dim LeftMargin As Integer
    Dim TopMargin As Integer
    Dim RightMargin As Integer
    Dim BottomMargin As Integer
    Dim XAxisTitle As String
    Dim YAxisTitle As String
    Dim SeriesCount As Integer
    ''' <summary>
    ''' LineStyle is a Short, so it holds -32768 to 32767. Assigning a larger Integer to it throws
    ''' an OverflowException while VB's default overflow checking is on.
    ''' </summary>
    Dim LineStyle As Short
    Dim MarkerSize As Integer
    Dim FirstPosition As Integer
    Dim TickCount As Integer
    Dim CurrentToken As String
    Dim DataStartRow As Integer
    Dim DataEndRow As Integer
    Dim LevelCount2 As Integer
    Dim XMinimum As Double
    Dim XMaximum As Double
    Dim YMinimum As Double
    Dim YMaximum As Double
    Dim ZMinimum As Double
    Dim ZMaximum As Double
    Dim Padding As Double
    Dim BarWidth As Double
    Dim Precision As Integer
    ''' <summary>
    ''' VB array bounds are upper indexes, so New Integer(0, 0, 0) gives CellGrid one element, at
    ''' (0, 0, 0). Using any index above 0 needs a ReDim first.
    ''' </summary>
    Dim CellGrid(,,) As Integer = New Integer(0, 0, 0) {}
    Dim DecimalPlaces As Integer
    Dim ValueD As Double
    Dim ValueC As Double
    Dim Rotation As Double
    Dim ValueA As Double
    Dim ColumnBit As Integer
    Dim FooterHeight As Integer
    Dim ColorIndex As Integer
    Dim PatternIndex As Integer
    Dim SymbolIndex As Integer
    Dim LegendPosition As Integer
    Dim MeanValue As Double
    Dim StdDeviation As Double
    Dim Threshold As Double
    Dim LowerFence As Double
    Dim UpperFence As Double
    Dim Median As Double
    Dim Quartile1 As Double
    Dim SampleSize As Integer
    Dim Skewness As Double
    Dim GroupCount As Integer
    Dim Tag As Object
    Dim ValueStep As Double
    Dim ClampMin As Double
    Dim ItemCount As Integer
    Dim Quartile3 As Double
    Dim Kurtosis As Double
    Dim RowHeight As Integer
    Dim ColumnWidth As Integer
    Dim BorderWidth As Integer
    Dim IndentLevel As Integer
    Dim _reportText As String
    Dim _standardError As Double
    Dim FirstVisible As Integer
    Dim LastVisible As Integer
    Dim RepeatCount As Integer
    Dim ShadowOffset As Integer
    Dim TextAlign As Integer
    Dim Dimension As Integer
    Dim ColorRed As Integer
    Dim ColorGreen As Integer
    Dim ColorBlue As Integer
    Dim Alpha As Integer
    Dim PreviousCount As Integer
    Dim ListCount As Integer
    Dim MaxCode As Integer
    Dim AxisScale As Double
    Dim Caption As String
    Dim RowIndex As Integer
    Dim EffectCount As Integer
    Dim GroupIndex As Integer
    Dim LevelCount As Integer
    Dim StartOffset As Integer
    Dim EndOffset As Integer
    Dim ModelOrder As Integer
    Dim LabelAngle As Double
    Dim ReferenceLine As Integer
    Dim ColumnSpan As Integer
    Dim RowSpan As Integer
    Dim HorizontalAlign As Integer
    Dim ColumnIndex As Integer
    Dim Baseline As Double
    Dim _errorSumOfSquares As Double
    Dim _residualVariance As Double
    Dim Offset As Double
    Dim DefaultFormat As String
    Dim CharIndex As Integer
    Dim Candidate As String
    Dim ValueDigits As Integer
    Dim CharCount As Integer
    Dim CharIndex2 As Integer
    Dim SampleIndex As Integer
    Dim _totalSumOfSquares As Double
    Dim _grandMean As Double
    Dim SampleCount As Integer
    Dim ReplicateCount As Integer
    Dim SectionIndex As Integer
    Dim ProcessedRows As Integer
    Dim ProcessedColumns As Integer
    Dim PrintMode As Integer
    Dim FirstSectionFlags As Integer
    Dim MinValue As Integer
    Dim RunCount As Integer
    ''' <summary>
    ''' IsAutoScale and IsLocked are typed Integer, not Boolean. Converted with CBool, zero gives
    ''' False and any other value gives True.
    ''' </summary>
    Dim IsAutoScale As Integer
    Dim IsLocked As Integer
    Dim ChartType As Integer
    Dim Subtitle As String
    Dim Footnote As String
    Dim BarCount As Integer
    Dim BinCount As Integer
    Dim BinWidth As Integer
    Dim LabelCount As Integer
    Dim DigitCount As Integer
    Dim MinBarHeight As Double
    Dim MaxBarHeight As Double
    Dim CaptionText As String
    Dim CharCode As Integer
    Dim ErrorMessage As String
    Dim PanelIndex As Integer
    Dim DisplayMode As Integer
    Dim HeaderRows As Integer
    Dim FactorCount As Integer
    Dim FirstCount As Integer
    Dim Precision2 As Integer
    Dim CurrentCell As Reporting2.HeType
    Dim Payload As Object
    ''' <summary>
    ''' Arrays declared with empty parentheses, such as PayloadItems, are Nothing until a ReDim or
    ''' an assignment gives them storage. Reading Length or an element before that throws a
    ''' NullReferenceException.
    ''' </summary>
    Dim PayloadItems() As Object
    Dim CellValues() As Object
    Dim HeaderValues() As Object
    Dim CellMatrix(,) As Object
    Dim LabelTable(,) As Object
    Dim ExtraValues() As Object
    Dim TempValues() As Object
    Dim Anchor As Object
    ''' <summary>
    ''' SectionNames, BaseSectionTitles and ExtraSectionTitles each start with exactly one element,
    ''' at index 0, whose value is Nothing.
    ''' </summary>
    Dim SectionNames(0) As String
    Dim BaseSectionTitles(0) As String
    Dim ExtraSectionTitles(0) As String
    ''' <summary>
    ''' _sectionLists(1) creates two elements, at indexes 0 and 1. Rulers(8) creates nine, at
    ''' indexes 0 through 8, so index 9 raises an IndexOutOfRangeException.
    ''' </summary>
    Dim _sectionLists(1) As Reporting2.SectionListType
    Dim Rulers(8) As Reporting2.RulerType
    Dim PageTitles() As String
    Dim GroupNames() As String
    Dim LeftFactors() As Factors.FactorType
    Dim ColumnFactors() As Factors.FactorType
    Dim LevelFactors() As Factors.FactorType
    Dim ValueEntries() As Values.ValueType
    Dim RowPayloads() As Object
    Dim ColumnPayloads() As Object
    Dim Labels() As String
    Dim ColumnLabels() As String
    Dim RowIndexes() As Integer
    Dim ColumnValues() As Double
    Dim RowCounts() As Integer
    Dim CategoryLabels() As String
    Dim BaseValues() As Double
    Dim CategoryCounts() As Integer
    Dim LowerBounds() As Double
    Dim SourceValues() As Double
    Dim _observations() As Double
    Dim _factorLabels() As String
    ''' <summary>
    ''' _designMatrix and the other two-dimensional arrays declared without bounds start
    ''' unallocated. Calling GetUpperBound(0) or GetUpperBound(1) on them before a ReDim throws a
    ''' NullReferenceException.
    ''' </summary>
    Dim _designMatrix(,) As Integer
    Dim _levelCodes() As String
    Dim PointOrder() As Integer
    Dim LevelColumnCount As Integer
    Dim Headers() As String
    Dim Footers() As String
    Dim ColumnOrder() As Integer
    Dim Basis(,) As Integer
    Dim RowOrder() As Integer
    Dim MinRows As Integer
    Dim MaxRows As Integer
    Dim ScatterMode As Reporting2.ScatPlotMakeType
    Dim SortIndexes() As Integer
    Dim PanelObjects() As Reporting2.PanelObjType
    Dim PanelForm As ZENDEZO.PanelFrm
    Dim XValues() As Double
    Dim YValues() As Double
    Dim XIndexes() As Integer
    Dim ModelIndexMap() As Integer
    Dim Observation() As Double
    Dim Weights() As Double
    Dim Scores() As Double
    Dim Projections() As Double
    Dim Matrix(,) As Double
    Dim Covariance(,) As Double
    Dim Coefficients() As Double
    Dim Residuals() As Double
    Dim RowLabels() As String
    Dim CountMatrix(,) As Integer
    Dim SumMatrix(,) As Double
    Dim GroupIndexes() As Integer
    Dim Notes() As String
    Dim Aliases() As String
    Dim Percentages() As Double
    ''' <summary>
    ''' CubeValues, like CellGrid, starts with a single element at (0, 0, 0) holding 0.0. ReDim
    ''' Preserve can only change its last dimension, so resizing the first two needs a plain ReDim,
    ''' which clears the values.
    ''' </summary>
    Dim CubeValues(,,) As Double = New Double(0, 0, 0) {}
    Dim LeftIndex As Integer
    Dim RightIndex As Integer
    Dim TitleRulerIndex As Integer
    Dim BottomIndex As Integer
    Dim BoxPlot As LegendDrawing.BoxPlotInStructure
    Dim MaxIndex As Integer
End Class   'FactorialAnalyzer
End Namespace
