' Declares the private per-instance state of WeibullReportWriter: scalar settings and counters,
' label and value arrays, two- and three-dimensional numeric grids, and chart, legend, ruler and
' panel structures. Each field is declared with Dim at class scope, which makes it Private, so all
' members of the class share these values and they persist between calls on the same instance. No
' field has an initializer. Numbers therefore start at zero, the one Boolean at False, and
' strings, object references and unbounded arrays at Nothing until assigned. Rulers and
' _sectionLists are the exceptions, because their fixed bounds allocate them when the instance is
' created.
Namespace Reporting
Partial Friend NotInheritable Class WeibullReportWriter

    Dim SampleCount2 As Integer
    Dim ColumnNames() As String
    Dim LogScale As Double
    Dim InverseShape As Double
    Dim RowCounts() As Integer
    Dim RowLabels() As String
    Dim CurrentStep As Integer
    Dim CumulativeValues() As Double
    Dim ReportPrefix As String
    Dim Alpha As Double
    Dim BetaValue As Double
    Dim TimeValues() As Double
    Dim LowerBound2 As Double
    Dim UpperBound2 As Double
    Dim Shape As Double
    Dim TimeMax As Double
    Dim ItemCount As Integer
    Dim GroupCount As Integer
    Dim ValuePrecision As Integer
    Dim GroupSizes() As Integer
    Dim LowerBounds() As Double
    Dim UpperBounds() As Double
    Dim ReportTitle As String
    ''' <summary>
    ''' This object reference stays Nothing until assigned, so any member calls on it need an
    ''' assignment first.
    ''' </summary>
    Dim Panel As ZENDEZO.PanelFrm
    Dim Factors() As Factors.FactorType
    Dim GroupIndex As Integer
    Dim ColumnIndex2 As Integer
    Dim PageNumber As Integer
    Dim FileName As String
    ''' <summary>
    ''' Object elements can hold values of any type, so numeric entries are boxed and must be
    ''' converted before arithmetic.
    ''' </summary>
    Dim CellValues() As Object
    Dim _groupNames() As String
    Dim SeriesCount As Integer
    Dim SeriesIndexes() As Integer
    ''' <summary>
    ''' Declaring three dimensions without bounds leaves the array Nothing. It needs a ReDim with
    ''' three bounds before any element can be read or written.
    ''' </summary>
    Dim SurvivalGrid(,,) As Double
    Dim Times() As Double
    Dim Estimates() As Double
    Dim LowerGrid(,,) As Double
    Dim Mean As Double
    Dim StdDev As Double
    Dim Matrix1(,) As Double
    Dim ProbabilityMatrix(,) As Double
    Dim ErrorMatrix(,) As Double
    Dim ResidualMatrix(,) As Double
    Dim ConfidenceGrid(,,) As Double
    Dim CurrentHeType As Reporting2.HeType
    Dim SecondValue As Double
    Dim StartRow As Integer
    Dim EndRow As Integer
    Dim PointCounter As Integer
    Dim EndColumn As Integer
    Dim DataMatrix(,) As Double
    Dim PlotY(,) As Double
    Dim PlotZ(,) As Double
    Dim Offset As Double
    Dim FirstValue As Double
    Dim Quantiles() As Double
    Dim PointIndex As Integer
    Dim Precision As Integer
    Dim ColumnIndex As Integer
    Dim SortOrder() As Integer
    Dim Ranks() As Integer
    Dim PredictorIndex As Integer
    Dim EditIndex As Integer
    Dim LineIndex As Integer
    Dim SurvivorIndex As Integer
    Dim ColorIndex As Integer
    Dim LineStyle As Integer
    Dim MarkerStyle As Integer
    Dim LabelDigits As Integer
    Dim XMin As Double
    Dim XMax As Double
    Dim YMin As Double
    Dim YMax As Double
    Dim TitleDistribution As ChartParameterTypes.DistTitleType
    Dim DistTitle As ChartParameterTypes.DistTitleType
    Dim AxisTitle As ChartParameterTypes.DistTitleType
    Dim LegendTitle As ChartParameterTypes.DistTitleType
    Dim HeaderRowCount As Integer
    Dim LineData() As LegendStructures.LinePlotLineDataType
    Dim InputIndex As Integer
    Dim Parms As ChartParameterTypes.LinePlotParmsType
    Dim Subtitle As ChartParameterTypes.DistTitleType
    Dim SummaryTitle As ChartParameterTypes.DistTitleType
    Dim SecondaryFactors() As Factors.FactorType
    Dim SampleCount As Integer
    Dim ColumnsUsed As Integer
    Dim ScaleSum As Double
    Dim Shift As Double
    Dim Ratio As Double
    Dim Estimate As Double
    Dim TimeIndexes() As Integer
    ''' <summary>
    ''' The brackets are required because Step is a reserved Visual Basic keyword, used in For
    ''' loops. Every reference to this field must keep them.
    ''' </summary>
    Dim [Step] As Integer
    Dim FailureCount As Integer
    Dim FailureIndexes() As Integer
    Dim CensorIndexes() As Integer
    Dim CheckCount As Integer
    Dim LoopLimit As Integer
    Dim OptionFlags As Integer
    Dim ColumnOffset As Integer
    Dim RowOffset As Integer
    Dim PageCount As Integer
    Dim RecordCount As Integer
    Dim ResultIndexes() As Integer
    Dim MinIndex As Integer
    Dim MaxIndex As Integer
    Dim PanelObjects() As Reporting2.PanelObjType
    ''' <summary>
    ''' The row arrays are unsized until assigned, so their length must be set before indexing, the
    ''' same as the other open arrays here.
    ''' </summary>
    Dim DataRows() As AnalysisModels.WeibullRowType
    Dim WeibullRowsCopy() As AnalysisModels.WeibullRowType
    Dim ProbValues() As Object
    Dim Fraction As Double
    Dim Probability As Double
    Dim _limitValues() As Double
    Dim ValueFormat2 As String
    Dim ValueFormat As String
    Dim _visibleIndices() As Integer
    Dim BestValue As Double
    Dim SeriesIndex As Integer
    Dim ChartRequested As Integer
    Dim ResponseValue As Double
    Dim _sortKeys() As Double
    Dim _labelTexts() As String
    Dim _plotCount As Integer
    Dim _firstOption As Integer
    Dim Labels() As String
    Dim _reportMode As Integer
    ''' <summary>
    ''' Visual Basic array bounds give the highest index, so 11 allocates 12 elements, indices 0
    ''' through 11. Each element starts at the default value of RulerType, and index 12 would throw
    ''' IndexOutOfRangeException.
    ''' </summary>
    Dim Rulers(11) As Reporting2.RulerType
    Dim QuadraticForm As Double
    Dim _rulerIndex As Integer
    ''' <summary>
    ''' The bound of 1 gives two elements, indices 0 and 1, created with the instance. This differs
    ''' from the open arrays, which stay Nothing.
    ''' </summary>
    Dim _sectionLists(1) As Reporting2.SectionListType
    Dim _sectionIndex As Integer
    Dim _showCensorSummary As Integer
    Dim _maxSections As Integer
    Dim _showMleNotes As Integer
    Dim _pageWidth As Integer
    Dim _pageHeight As Integer
    Dim _pageMarginLeft As Integer
    ''' <summary>
    ''' These settings are typed Integer rather than Boolean, so they start at 0. Any test against
    ''' them compares integer values.
    ''' </summary>
    Dim ShowSurvival As Integer
    Dim _showBounds As Integer
    Dim _showWeibullReport As Integer
    Dim WriteEnabled As Integer
    Dim ShowDetails As Integer
    Dim _colorIndex As Integer
    Dim _showGroupScatterPlots As Integer
    Dim _showPooledSurvivalPlot As Integer
    Dim _markerSize As Integer
    Dim _showParameters As Integer
    Dim _fillStyle As Integer
    Dim _borderStyle As Integer
    Dim _chartSeries() As ChartParameterTypes.GroupStatistics
    Dim _scatterPlots() As LegendStructures.ScatterPlotType
    Dim _groupTimes(,) As Double
    Dim _scatterTitle As String
    Dim _scatPlotPrimary As Reporting2.ScatPlotMakeType
    Dim _scatPlotSecondary As Reporting2.ScatPlotMakeType
    Dim _confidenceGrid(,,) As Double
    Dim CurrentValue As Double
    Dim _rightMargin As Double
    Dim FirstColumn() As String
    Dim SecondColumn() As String
    Dim ThirdColumn() As String
    Dim FourthColumn() As String
    Dim ValuesColumnC() As String
    Dim _scaleValues() As Double
    Dim _meanLimit As Double
    Dim _varianceLimit As Double
    Dim _skewValue As Double
    Dim HeaderText As String
    Dim _variableLabelIndex As Integer
    Dim _factors() As Factors.FactorType
    Dim _scaleMatrix(,) As Double
    Dim _values() As Values.ValueType
    Dim _referenceValueTypes() As Values.ValueType
    Dim _axisTitles() As String
    Dim _axisLabels() As String
    Dim _legendLabels() As String
    Dim _legendTitles() As String
    Dim Dataset As AnalysisModels.WeibullState

    Dim XVector() As Double
    ''' <summary>
    ''' Two-dimensional Object grids need a ReDim with both bounds before use. Reading a cell that
    ''' was never set yields Nothing, not zero.
    ''' </summary>
    Dim _rowXValues(,) As Object
    Dim _sheetName As String
    Dim _cachedValues() As Object
    Dim _shapeRowLabel As String
    Dim _scaleRowLabel As String
    Dim ShapeLabels() As String
    Dim _reportScale As Double

    Dim _rowYValues(,) As Object
    Dim _reportPath As String

    Dim LowerBound As Double
    Dim LinearPredictor As Double
    Dim ShiftedValue As Double
    Dim UpperBound As Double
    Dim MidEstimate As Double
    Dim _midLimit As Double
    Dim ConfidenceZ As Double
    Dim ReducedValue As Double
    Dim _significanceLevel As Double
    ''' <summary>
    ''' This is the only Boolean field, so it starts False until a member sets it.
    ''' </summary>
    Dim _isTwoSided As Boolean

End Class
End Namespace
