' Holds the per-instance state of a report object as a long run of instance fields: numeric
' settings, text values, one- and two-dimensional arrays, and fields typed with structures from
' the Factors, Reporting2, RegressionTypes, NormalityTests, LegendStructures, LegendDrawing and
' GroupSequentialModule modules. The class is Friend, so only code in the same assembly can create
' it, and NotInheritable, so no other class can derive from it. Construction does no work of its
' own. Only the explicit initializers and the fixed-bound array declarations give fields anything
' beyond their type defaults. Every field is private to the class.
Namespace Reporting
Partial Friend NotInheritable Class AppraisalRatioReport

    Private SampleId As Integer
    ''' <summary>
    ''' A field declared with Dim at class level is Private, just like the fields marked Private
    ''' explicitly, so this field and the Dim matrices and arrays further down carry no wider
    ''' access. This matrix is declared without bounds, so it stays Nothing until it is allocated
    ''' with ReDim or assigned an array.
    ''' </summary>
    Dim InputMatrix(,) As Double
    Dim ResultMatrix(,) As Double
    Dim LowerLimit As Double
    Private FirstLabel As String
    Private Alpha As Double
    Private AlphaText As String
    Private SecondValue As Double
    Private ThirdLabel As String
    Private ScaleFactor As Double
    Private FourthLabel As String
    Private AxisMinimum As Double
    Private AxisMinimumText As String
    Private AxisMaximum As Double
    Private AxisMaximumText As String
    Private SixthValue As Double
    Private SeventhLabel As String
    Private MarkerSize As Double
    Private EighthLabel As String
    Private AlternateSignificanceLevel As Double
    Private LineWidthText As String
    Private FactorEntryValue As Factors.AnalysisOptions
    ''' <summary>
    ''' Like every array field here that is declared with empty parentheses, this array has no
    ''' storage after construction: reading Length or indexing it raises a NullReferenceException
    ''' until an array is assigned or allocated with ReDim.
    ''' </summary>
    Private Weights() As Double
    Private Mean As Double
    Private Degrees As Integer
    Private Criteria As Factors.CriteriaEntry
    Dim CovarianceMatrix(,) As Double
    Dim CorrelationMatrix(,) As Double
    Private Intercept As Double
    Private Caption As String
    Private Residuals() As Double
    Private Slope As Double
    Private StandardError As Double
    Private BreakParameters As Reporting2.BreakParmType
    ''' <summary>
    ''' The 5 is an upper bound, not a count, so this array is allocated at construction with six
    ''' elements, indices 0 through 5. Each element starts at the default value of
    ''' Factors.FactorType.
    ''' </summary>
    Private Factors(5) As Factors.FactorType
    ''' <summary>
    ''' The bounds (1, 1) give a 2 by 2 grid of four Object cells, indices 0 to 1 in each dimension.
    ''' Every cell is Nothing until something is stored there.
    ''' </summary>
    Private CellValues(1, 1) As Object
    Private FileName As String
    Private OutputPath As String
    Private RowCount As Integer
    Private Bandwidth As Double
    Private BandwidthText As String
    Private BinWidth As Double
    Private BinWidthText As String
    Private ColumnCount2 As Integer
    Private Hits2() As Integer
    Private Variance As Double
    Private Notes As String
    Private Maximum As Double
    Private Median As Double
    Private Numerators() As Double
    Private Categories() As String
    Private _sampleSizes() As Integer
    Private Percentiles() As Double
    Private Deviation2 As Double
    Private _currentRow As Integer
    Private Kurtosis As Double
    Private Quartile As Double
    Private Range As Double
    Private ValueKind As Values.ValueType
    Private _decimalPlaces As Integer
    Private Label2 As String
    Private Order() As Integer
    Private _ratioFormat As Reporting2.DecimalFormatTypeAppraisalRatios
    Private Description As String
    Private Groups As Integer
    Private GroupMeans() As Double
    Private Payload As Object
    Private RowNames() As String
    Private GridLabels(,) As String
    Private LowerBound As Double
    Private UpperBound As Double
    Private Unit As String
    Private Decimals As Integer
    Private Width As Integer
    Private Height As Integer
    ''' <summary>
    ''' An upper bound of 1 gives two elements, indices 0 and 1, allocated with the instance.
    ''' </summary>
    Private FactorList(1) As Factors.FactorType
    Private _reportTitle As String
    Private _reportSubtitle As String
    Private Sizes() As Integer
    Private Positions() As Integer
    Private Pattern As String
    Private Scale As Double
    Private Offset2 As Double
    Private ParentPanel As ZENDEZO.PanelFrm
    Private Q1 As Double
    Private Q3 As Double
    Private WhiskerLow As Double
    Private WhiskerHigh As Double
    Private IqrValue As Double
    Private Densities() As Double
    Private ColumnTitle As String
    Private SeriesNames() As String
    Private Confidence As Double
    Private Legends() As String
    Private Format As String
    Private Repetitions As Integer
    Private _showHeader As Boolean
    Private _outputState As Reporting2.HeType
    Private Comment As String
    Private Level As Integer
    ''' <summary>
    ''' The name is bracketed because Step is a Visual Basic keyword, and an escaped identifier is
    ''' required wherever the field name would otherwise be read as that keyword.
    ''' </summary>
    Private [Step] As Integer
    Private BoxPlotLayout As LegendDrawing.BoxPlotInStructure
    Private SecondValueKind As Values.ValueType
    Private Prefix As String
    Private Captions() As String
    Private _currentIndex As Integer
    Private Coefficients() As Double
    Private Errors() As Double
    Private Threshold As Double
    Private Rows As Integer
    Private Columns As Integer
    Private PageCount As Integer
    Private Pages As Integer
    Private Heading As String
    Private RegressionOptionsValue As RegressionTypes.RegressionOptions
    Private ScatterItems() As RegressionTypes.Observation
    Private ModelMatrix(,) As Double
    Private Regression As RegressionTypes.LinRegType
    Private Regressions() As RegressionTypes.LinRegType
    Private ModelTypes() As RegressionTypes.LinRegType
    Private ResidualTypes() As RegressionTypes.LinRegType
    Private PredictorTypes() As RegressionTypes.LinRegType
    Private CurrentRow As Integer
    Private ColumnCount As Integer
    ''' <summary>
    ''' Two elements, indices 0 and 1, created with each instance. Both start at 0.
    ''' </summary>
    Private Indices(1) As Integer
    Private Flags() As Integer
    Private Cells(,) As Object
    Private Items() As Object
    Private Seed As Integer
    Private PooledVariance As GroupSequentialModule.EqualVarianceType
    Private WelchVariance As GroupSequentialModule.EqualVarianceType
    Private FisherVariance As GroupSequentialModule.EqualVarianceType
    Private BartlettVariance As GroupSequentialModule.EqualVarianceType
    Dim Means() As Double
    Dim Adjusted() As Double
    Private Estimates() As Double
    ''' <summary>
    ''' Two Integer elements, indices 0 and 1, both 0 after construction.
    ''' </summary>
    Private Pagination(1) As Integer
    Private ClassSizes() As Integer
    Private PlotIndex As Integer
    Private Ordinal As Integer
    Private ValueCount As Integer
    Private Averages() As Double
    Private Depth As Integer
    Private Bins() As Integer
    Private _meanRatio As Double
    Private Denominator As Double
    Private Estimate As Double
    Private Bias As Double
    Private Gradient As Double
    Private Constant As Double
    Private Xs() As Double
    Private Bases() As Double
    Private Leverages() As Double
    Private CookDistances() As Double
    Private Fitted() As Double
    Private Observed() As Double
    Private Expected() As Double
    Private TotalCount As Integer
    Private Dimension As Integer
    Private Power As Double
    Private Mode As Double
    Private Multipliers() As Double
    Private Message As String
    Private Permutation() As Integer
    Private Deviation As Double
    Private Sigma As Double
    Private Beta As Double
    Private Lower() As Double
    Private Upper() As Double
    Private Stat As Double
    Private PValue As Double
    Private Trials As Integer
    Private Score As Double
    ''' <summary>
    ''' The initializer sets the Boolean default explicitly. It runs before the constructor body, so
    ''' the field reads False on every new instance.
    ''' </summary>
    Private IsValid As Boolean = False
    Private NormTest As NormalityTests.NormTestType
    Private NormTests() As NormalityTests.NormTestType
    Private NormTestResults() As NormalityTests.NormTestEntry
    Private Sample As Integer
    ''' <summary>
    ''' New Integer(1) {} allocates two zeroed elements, indices 0 and 1, per instance. Unlike the
    ''' arrays declared with empty parentheses, this one is never Nothing after construction.
    ''' </summary>
    Private Partition() As Integer = New Integer(1) {}
    Private Column As Integer
    Private Offset As Integer
    Private StartRow As Integer
    Private EndRow As Integer
    Private Cycles As Integer
    ''' <summary>
    ''' Same allocation as Partition: a fresh two-element zeroed array for each instance, so
    ''' instances never share it.
    ''' </summary>
    Private _groupSizes() As Integer = New Integer(1) {}
    Private Lags As Integer
    Private GroupCount As Integer
    Private Divisor As Integer
    Private Tag As String
    Private Hits As Integer
    Private Misses As Integer
    Private Passes As Integer
    Private Failures As Integer
    Private Successes As Integer
    Private Draws As Integer
    Private Wins As Integer
    Private Losses As Integer
    Private Ties() As Integer
    Private Attempts As Integer
    Private Retries As Integer
    Private Shift As Integer
    Private PanelObjects() As Reporting2.PanelObjType
    Private Version As Integer
    Private Probability As Double
    Private Weight As Double
    Private FormVisible() As Integer
    Private FormIds() As Integer
    Private FormTypes() As ZENDEZO.Enums._FormType
    Private Total As Integer
    Private Length As Double
    Private Durations() As Double
    Private Pivots() As Double
    Private Spreads() As Double
    Private Centers() As Double
    Private MedianValues() As Double
    Private Quantiles() As Double
    Private RatioBoundary As Factors.RatioBoundaryType
    Private PrimaryTitle As String
    Private SecondaryTitle As String
    Private Multiplier As Double
    Private Mark As Integer
    Private RatioKind As ZENDEZO.Enums._RatioType
    Private Limit As Integer
    Private RemovedValues() As Factors.RemovedValueType
    Private Alignment As Integer
    Private Padding As Integer
    Private Gap As Integer
    Private Margin As Integer
    Private Shares() As Double
    Private Separator As String
    Private Dispersion As Double
    Private Resolution As Integer
    Private Aliases() As String
    Private ActivePanel As Integer
    Private Spacing As Integer
    Private ColumnLabels() As String
    ''' <summary>
    ''' Upper bound 18 means 19 elements, indices 0 through 18, each starting at the default value
    ''' of Reporting2.RulerType.
    ''' </summary>
    Private Rulers(18) As Reporting2.RulerType
    Private Cursor As Integer
    Private Footer As String
    Private Fraction As Double
    Private Sheet As Integer
    Private ProjectionMatrix(,) As Double
    Private LoadingMatrix(,) As Double
    Private Scores() As Double
    Private Eigenvalues() As Double
    Private Loadings() As Double
    Private Communalities() As Double
    Private Inertia As Double
    Private Cluster As Integer
    ''' <summary>
    ''' Two elements, indices 0 and 1, allocated at construction.
    ''' </summary>
    Private Sections(1) As Reporting2.SectionListType
    Private Floor As Double
    Private Ceiling As Double
    Private HasTitle As Integer
    Private ShowLegend As Integer
    Private Bucket As Integer
    Private SecondFormFlag As Integer
    Private Phase As Integer
    Private FourthFormFlag As Integer
    Private FifthFormFlag As Integer
    Private Epoch As Integer
    Private Checkpoint As Integer
    Private Batch As Integer
    Private Chunk As Integer
    Private HasNotes As Integer
    Private Frame As Integer
    Private HasAxisMinimum As Integer
    Private HasScaleFactor As Integer
    Private HasAxisMaximum As Integer
    Private HasAlphaLevel As Integer
    Private ShowFrame As Integer
    Private FormFlags() As Integer
    Private Quota As Integer
    Private Cap As Integer
    Private Index2 As Integer
    Private Offset22 As Integer
    Private Bound As Integer
    Private Limit2 As Integer
    Private HasTickSpacing As Integer
    Private MarkerStyle As Integer
    Private HasMarkerSize As Integer
    Private Groupsize As Integer
    Private Cutoff As Integer
    Private Codes() As Integer
    Private Mass As Double
    Private Volume As Double
    Private PlotParams As LegendStructures.SpInParmsType
    Private Key As String
    Private ScatterPlotMake As Reporting2.ScatPlotMakeType
    Private Amplitudes() As Double
    Private Frequencies() As Double
    Private Phases() As Double
    Private Tilt As Double
    Private Fold As Integer
    Private Drift As Double
    Private Spread2 As Double
    Private Jitter As Double
    Private GridCells(,) As Object
    Private RowValues() As Object
    Private Rank As Integer
    Private Slack As Double
    Private Quota2 As Integer
    Private Title As String
    Private _weightedSums() As Double
    Private Knots() As Double
    Private Bands() As Double
    Private Ticks2() As Double
    Private Knees() As Double
    Private Widths() As Double
    Private DistributionSettings As Reporting2.AxisInfo
    Private MinRatio As Double
    Private Location As Double
    Private Label As String
    Private Factors2() As Double
    Private Axis As String
    Private Smoothing As Double
    Private Bars As Integer
    Private Lanes As Integer
    Private GroupTally As Integer
    Private Marker As Integer
    Private Extra As Object
    ''' <summary>
    ''' Bracketed because Default is a reserved word in Visual Basic. Being Object, it starts as
    ''' Nothing.
    ''' </summary>
    Private [Default] As Object
    Private Code As Integer
    Private Pattern2 As String
    Private ValueKinds() As Values.ValueType
    Private Alphas() As Double
    Private Betas() As Double
    Private Gammas() As Double
    Private Rounds As Integer
    ''' <summary>
    ''' This array and the five declared after it (Headers, Footers, Units, Tags, Keys) each have
    ''' upper bound 3, so each holds four strings at indices 0 to 3. Every element is Nothing until
    ''' assigned, and a loop bounded by UBound over any of them runs four times.
    ''' </summary>
    Private Names(3) As String
    Private Headers(3) As String
    Private Footers(3) As String
    Private Units(3) As String
    Private Tags(3) As String
    Private Keys(3) As String
    Private Reference As Double
    Private Reference2() As Double
    Private Baseline As Double
    Private Entries() As Object
    Private Caption2 As String
    Private Offset3 As Double
    Private PlotArrays() As LegendStructures.PlotArrayType
    Private Cells2() As Object
    Private Cells3() As Object
    Private Source2 As Object
    Private Ratio2 As Double
    Private Matrix(,) As Double
    Private Matrix2(,) As Double
    Private Vector() As Double
    Private Vector2() As Double
    Private Matrix3(,) As Double
    Private LabelGrid(,) As String
    Private Temperature As Double
    Private Momentum() As Double
    Private Values() As Object
    Private Signature As String
    Private Frequencies2() As Integer
    Private Angle As Double
    Private Radius As Double
    Private Version2 As Integer
    Private FactorTypes() As Factors.FactorType
    Private Results() As Object
    Private Vertices() As Double
    Private Edges() As Double
    Private Reserve As Double

    ''' <summary>
    ''' The body is empty, but Visual Basic still runs the field initializers and allocates the
    ''' fixed-bound arrays before it: IsValid, Partition, _groupSizes, and every array declared with
    ''' an explicit bound. Every other field keeps its type default: 0 for Integer and Double, False
    ''' for Boolean, and Nothing for strings, Object fields and arrays declared without bounds.
    ''' </summary>
    Public Sub New()
    End Sub

End Class
End Namespace
