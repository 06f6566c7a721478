' Holds the private working state of the FactorAnalysis class: rectangular matrices of doubles,
' one-dimensional vectors, integer counters and cursors, label strings, and objects typed from
' Reporting2, Factors, LegendStructures, MatrixPrintHelpers and ZENDEZO. The class is Friend and
' NotInheritable, so only code in the same assembly can name it and no type can derive from it.
' Every field is Private and starts at its type's default, so numeric fields read zero and
' unbounded arrays and strings read Nothing until assigned.
Namespace Reporting
Partial Friend NotInheritable Class FactorAnalysis

    Private AlphaLevel As Double
    Private Tolerance As Double
    Private ConvergenceLimit As Double
    ''' <summary>
    ''' A two-dimensional array declared without bounds, so it is Nothing until a ReDim or an
    ''' assignment sizes it. ReDim Preserve may change only its last dimension, so changing the row
    ''' count this way fails instead of keeping the contents.
    ''' </summary>
    Private LoadingMatrix(,) As Double
    Private StandardDeviations() As Double
    ''' <summary>
    ''' Starts at 0 like every Integer field here; HasComputed further down is a separate field, so
    ''' setting one leaves the other unchanged.
    ''' </summary>
    Private IsComputed As Integer
    Private OrderFlag As Integer
    Private RowIndex As Integer
    Private RowLabels() As String
    Private LabelPrefix As String
    Private Factors() As Factors.FactorType
    Private CorrelationMatrix(,) As Double
    Private RawData(,) As Double
    Private ScaleRatio As Double
    Private StatusMessage As String
    Private MinLoading As Double
    Private MaxLoading As Double
    Private ValuePrecision As Integer
    Private Label1Value As Double
    Private Label2Value As Double
    ''' <summary>
    ''' Held as a Double rather than an Integer, so an equality test against a whole-number code is
    ''' exact only while the stored value is itself a whole number.
    ''' </summary>
    Private ErrorCode As Double
    Private MinEigenvalue As Double
    Private MaxEigenvalue As Double
    Private ColumnIndex() As Integer
    Private ColumnSums() As Double
    Private TotalWeight As Double

    Private Eigenvalues() As Double
    Private ScaleFactor As Double
    Private SampleSize As Double
    Private RetainedCount As Integer
    Private ItemValue As Double

    Private ErrorText As String
    Private ItemWeight As Double
    Private Panel As ZENDEZO.PanelFrm
    Private Report As Reporting2.HeType

    Private ColumnCursor As Integer
    Private ColumnTotal As Integer
    Private SelectedPanel As Integer
    Private PlotType As Reporting2.ScatPlotInType
    Private SelectedIndex As Integer
    Private VariableCount As Integer
    Private ObservationCount As Integer
    Private RowCursor As Integer
    Private PairedRow As Integer
    Private ColumnPointer As Integer
    Private InnerIndex As Integer
    Private PlotIndex As Integer
    Private InnerCursor As Integer
    Private ShiftedRow As Integer
    Private YVariable As Integer
    Private XVariable As Integer
    Private ExtendedSize As Integer

    ''' <summary>
    ''' Assigning one of these matrix fields to another copies the array reference, so both names
    ''' then share the same storage and a write through either is seen by both.
    ''' </summary>
    Private ScoresMatrix(,) As Double
    Private CovarianceMatrix(,) As Double
    Private ExportMatrix(,) As Double
    Private ColumnLimit As Integer
    Private RowLimit As Integer
    Private Weights() As Double
    Private ReadError As Integer
    Private MaxDimension As Integer
    Private RetainedFactors As Integer
    Private Printer As MatrixPrintHelpers.MatPrintType
    Private ValueCount As Integer
    Private FactorCount As Integer
    Private ItemCount As Integer
    Private ClusterCount As Integer
    Private TotalItems As Integer
    Private SampleLimit As Integer
    Private ComponentCount As Integer
    Private ReadStatus As Integer
    Private ObservationTotal As Double
    Private SupplementCount As Integer
    Private LabelIndex As Integer
    Private ExtractedCount As Integer
    Private RecordCount As Integer
    Private NumericCount As Integer
    Private GroupCount As Integer
    Private ColumnCount As Integer
    Private PanelObjects() As Reporting2.PanelObjType
    ''' <summary>
    ''' Elements are typed Object, so any Double or Integer stored here is boxed.
    ''' </summary>
    Private FormatArgs() As Object
    Private Spacing As Double
    Private SecondaryFactors() As Factors.FactorType
    Private SupplementMatrix(,) As Double
    Private PictureSizeMode As Integer
    Private ZScore As Double
    Private ResidualMax As Double
    Private PairIndex As Integer
    Private ResidualSum As Double
    Private ProjectionMatrix(,) As Double
    Private Tally As Double
    Private ReducedMatrix(,) As Double
    Private LowerBound As Double
    Private UpperBound As Double
    Private Gamma As Double
    Private Delta As Double
    Private ObservationCursor As Integer
    Private SelectionFlags() As Integer
    Private ColumnNames() As String
    Private LabelSuffix As String
    Private GroupLabels() As String
    Private SubLabels() As String
    Private SecondaryFactorRecords() As Factors.FactorType
    Private MessageTable() As String
    ''' <summary>
    ''' An upper bound of 10 gives 11 elements, indexes 0 through 10, allocated when the object is
    ''' created, unlike the unbounded arrays that stay Nothing.
    ''' </summary>
    Private Rulers(10) As Reporting2.RulerType
    Private SumXX As Double
    Private SumXY As Double
    Private LeftValue As Double
    Private RightValue As Double
    Private ScaledMatrix(,) As Double
    Private PanelIndex As Integer
    Private TransformedScores(,) As Double
    Private HasComputed As Integer
    Private Dimension As Integer
    ''' <summary>
    ''' An upper bound of 1 gives two elements, indexes 0 and 1, allocated when the object is
    ''' created.
    ''' </summary>
    Private Columns(1) As Reporting2.SectionListType
    Private PrintedRows As Integer
    Private PrintedColumns As Integer
    Private HeaderRows As Integer
    Private HeaderColumns As Integer
    Private FooterRows As Integer
    Private FooterColumns As Integer
    Private LeftMargin As Integer
    Private RightMargin As Integer
    Private ScatterPlots() As LegendStructures.ScatterPlotType
    Private PlotTitle As String
    Private PlotMaker As Reporting2.ScatPlotMakeType
    Private ColumnSquares() As Double
    Private RowSquares() As Double
    Private Accumulator As Double
    Private ColumnMeans() As Double
    Private RowMeans() As Double
    Private WeightTotal As Double
    Private ValueTotal As Double
    Private ItemTotal As Double
    Private SquareTotal As Double
    Private CovarianceScratch(,) As Double
    Private ScoreFactors() As Factors.FactorType
    Private HeaderWritten As Integer
    Private Fraction As Double
    Private Rotation(,) As Double
    ''' <summary>
    ''' The brackets escape the keyword, so this is an Integer field named Nothing. Inside the class
    ''' an unbracketed Nothing still means the null literal, and the field is reached as [Nothing].
    ''' </summary>
    Private [Nothing] As Integer
    Private TitleLine As String
    Private Line1Part As String
    Private Line1Left As String
    Private Line1Right As String
    Private ValueTypes() As Values.ValueType
    Private RowTotal As Double
    Private ValueSum As Double
    Private Line2Text As String
    Private WarningText As String
    Private ColumnTotals() As Double
    Private CoefficientVector() As Double
    Private ColumnNorms() As Double
    Private CurrentValue As Double
    Private ParameterNames() As String
    Private Difference As Double
    Private WeightedScores() As Double
    Private DifferenceB As Double
    Private ScaledValues() As Double
    Private FormatValues() As Object
    Private ParameterText As String
    Private DataRows() As Object
    Private CenteredValues() As Double
    Private ReportFactors() As Factors.FactorType
    Private RowNames() As String
    Private CellValues() As Object
    Private OutputText As String
    Private PrintFactors() As Factors.FactorType


End Class
End Namespace
