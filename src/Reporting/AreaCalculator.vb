' AreaCalculator is Friend and NotInheritable, so only code in the same assembly can use it and no
' type can derive from it; everything shown is private instance state with no initializers.
Namespace Reporting
Partial Friend NotInheritable Class AreaCalculator

#Region "Variable Declaration"

    ''' <summary>
    ''' Fields with no explicit size start at their type's default value: Double and Int32 fields at
    ''' zero, String fields and unsized arrays at Nothing. Code that reads a field before assigning
    ''' it sees those defaults, and calling Length on an unassigned array throws a
    ''' NullReferenceException.
    ''' </summary>
    Private ScaleX As Double
    Private ScaleY As Double
    Private RowCount As Int32
    Private ColumnCount As Int32
    Private SampleSize As Int32
    Private Threshold As Double
    Private PageIndex As Int32
    Private PageCount As Int32
    Private Seed As Int32
    Private ItemOrder As Int32()
    Private MeanValue As Double
    Private VarianceValue As Double
    Private StdDeviation As Double
    Private Title As String
    ''' <summary>
    ''' Two-dimensional array addressed with two indices; GetUpperBound(0) and GetUpperBound(1) give
    ''' each dimension's last index. Elements are Object, so value types stored here are boxed.
    ''' </summary>
    Private CellGrid As Object(,)
    Private FirstIndex As Int32
    Private LastIndex As Int32
    Private Factors As Factors.FactorType()
    Private ValuePrecision As Int32

    Private HeaderText As String
    Private FooterText As String
    Private LabelText As String
    Private NoteText As String
    Private UnitName As String
    Private ModelName As String
    Private OutputPath As String
    Private Width As Int32

    Private Height As Int32
    Private Opacity As Double

    ''' <summary>
    ''' Columns, Rows, Row and Column are separate from ColumnCount and RowCount, just as Precision
    ''' is separate from ValuePrecision. Assigning one field of a similar-named pair leaves the
    ''' other unchanged.
    ''' </summary>
    Private Columns As Int32
    Private Rows As Int32
    Private FirstCategory As Int32
    Private Precision As Int32
    Private FormatCode As String
    Private SecondaryFactors As Factors.FactorType()
    Private FirstVar As Int32
    Private Offset As Int32
    Private Description As String
    Private Indexes As Int32()
    Private Names As String()
    Private CategoryIndex As Int32
    Private Weight As Double
    Private CategoryType As LogLinearModels.MLCatType

    Private ActiveXIndex As Int32
    Private Limit As Int32
    Private Margin As Int32
    Private Padding As Int32
    Private Gap As Int32
    Private Level As Int32
    Private CategoriesPerBlock As Int32
    Private VarsPerBlock As Int32
    Private PrimaryPlot As Reporting2.ScatPlotInType
    Private SecondaryPlot As Reporting2.ScatPlotInType
    Private Rank As Int32
    Private Tier As Int32
    Private Code As Int32
    Private Mode As Int32
    Private Bucket As Int32
    Private Slot As Int32
    Private Revision As Int32
    Private Row As Int32
    Private Column As Int32
    Private Section As Int32
    Private Line As Int32
    Private Position As Int32
    Private Index As Int32
    Private Total As Int32
    Private Anchor As Int32
    Private Span As Int32
    Private Ratio As Double
    Private LastCategory As Int32
    Private Batch As Int32
    Private LowerBound As Double
    Private UpperBound As Double
    Private LastVar As Int32
    Private SecondaryCell As CoxModels.RegressionOutput
    Private Zoom As Int32
    Private Marker As Int32
    Private Attempt As Int32
    Private XValues As Double()
    Private YValues As Double()
    Private Unit As Int32
    Private SecondarySubModel As RegressionMatrices.MLSubModelType
    Private TertiarySubModel As RegressionMatrices.MLSubModelType
    Private MatrixFormat As MatrixPrintHelpers.MatPrintType
    Private Sequence As Int32
    Private Intensity As Double


    Private Severity As Int32
    Private Exponent As Double
    Private Quantity As Int32
    Private Multiplier As Int32
    Private Ordinal As Int32
    Private Cursor As Int32
    Private Volume As Int32
    Private PanelObjects As Reporting2.PanelObjType()
    Private Observations As AnalysisModels.MLObsType()

    Private _rowValues As Object()
    Private Arguments As Object()
    Private Snapshot As Object()
    Private Results As Object()
    Private Extras As Object()
    Private Iterations As Int32
    Private Deviance As Double
    Private PoissonDetails As AnalysisModels.PoisSSDetType()
    Private Dispersion As Double
    Private Coefficients As Double()
    Private PoissonSummaries As AnalysisModels.PoisSSSumType()
    Private Caption As String
    Private Result As TslsDefinitions.ContingencyTable

    Private Alpha As Double
    Private Beta As Double
    Private Residuals As Double()
    Private Trials As Int32
    Private Shift As Double
    Private Epoch As Int32
    Private Labels As String()
    Private Ranks As Int32()
    Private Subtitle As String
    Private Captions As String()
    ''' <summary>
    ''' In Visual Basic the bound is the last index, so Rulers holds 18 elements, indexed 0 to 17.
    ''' Each element starts at the default value for RulerType.
    ''' </summary>
    Private Rulers(17) As Reporting2.RulerType
    Private Cutoff As Int32
    Private Buckets As Int32()

    Private Density As Int32
    Private Spacing As Int32
    Private Bias As Double
    ''' <summary>
    ''' Bound 1 gives two elements, at indices 0 and 1.
    ''' </summary>
    Private _sections(1) As Reporting2.SectionListType

    Private Nesting As Int32
    Private Stage As Int32
    Private ReportItems As ChartParameterTypes.GroupStatistics()
    Private Tolerance As Double
    Private Cycle As Int32
    Private Turn As Int32
    Private Slope As Double
    Private Intercept As Double
    Private Weights As Double()
    Private Keys As Int32()
    Private Tick As Int32
    Private Halt As Int32
    ''' <summary>
    ''' Short is a 16-bit signed integer with a range of -32768 to 32767. Assigning a larger Int32
    ''' raises an OverflowException while integer overflow checking is on, which is the Visual Basic
    ''' default.
    ''' </summary>
    Private Flag As Short
    Private Amplitude As Double
    Private Curve As Double()
    Private Sample As Int32
    Private Cache As Object()

    Private Tag As Int32
    ''' <summary>
    ''' Three-dimensional array read with three indices. GetUpperBound(0), GetUpperBound(1) and
    ''' GetUpperBound(2) give each dimension's last index.
    ''' </summary>
    Private Cube As Double(,,)
    Private Profile As Double()


    Private Chart As Reporting2.AxisInfo

    Private Handle As Int32
    Private Query As String
    Private Formula As String
    Private Source As String
    Private Gain As Double
    Private Grade As Int32
    Private Checkpoint As Int32
    Private Progress As Int32
    Private Retries As Int32

    Private Values As Values.ValueType()

    Private AllFactors As Factors.FactorType()
    ''' <summary>
    ''' Holds two strings, at indices 0 and 1, and both are Nothing until assigned.
    ''' </summary>
    Private Headings(1) As String
    Private Maximum As Double
    Private Minimum As Double
    Private Buffer As Object()
    Private Name As String
    Private Lookup As Object()
    Private Average As Double
    Private Digits As Int32
    Private Skew As Double
    Private TertiaryFactors As Factors.FactorType()
    Private Kurtosis As Double
    Private Median As Double
    Private Spread As Double

    Private Entries As Object()
    Private Key As String
    ''' <summary>
    ''' The brackets are needed because Option is a reserved keyword. Unqualified references must
    ''' keep the brackets, while Me.Option can be written without them.
    ''' </summary>
    Private [Option] As Int32
    Private ExtraFactors As Factors.FactorType()
    Private Ceiling As Double

#End Region

End Class
End Namespace
