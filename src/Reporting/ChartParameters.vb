' Holds the working state for a chart-parameter class as private fields: plot geometry,
' statistics, factor lists, matrices, page and label data, and selection indexes. None of the
' fields has an initializer, so each starts at its type's default: 0 for numbers, False for
' Booleans, and Nothing for strings, object references and unsized arrays. The class is Friend, so
' only this assembly can see it, and NotInheritable, so no class can derive from it.
Namespace Reporting
    Partial Friend NotInheritable Class ChartParameters

        ''' <summary>
        ''' Margins, sizes and other Double fields hold 0 until code assigns them, so any ratio or
        ''' scale computed from them before that will divide by zero.
        ''' </summary>
        Private LeftMargin As Double
        Private RightMargin As Double
        Private BreakParams As Reporting2.BreakParmType
        Private BreakCount As Integer
        Private TopMargin As Double
        Private BottomMargin As Double
        Private PlotWidth As Double
        Private PlotHeight As Double
        Private AxisScale As Double
        Private SeriesCount As Integer
        Private MinValue As Double
        Private MaxIndex As Integer
        Private MaxValue As Double
        Private StepSize As Double
        Private OffsetX As Double
        Private OffsetY As Double
        Private Tolerance As Double
        ''' <summary>
        ''' An array declared without bounds, like this one, is Nothing until code runs ReDim or
        ''' assigns it, so indexing it or asking for its bounds before then throws.
        ''' </summary>
        Private ColumnTitles() As String
        Private RowCount As Integer
        Private ColumnCount As Integer
        Private ZoomFactor As Double
        Private RotationAngle As Double
        Private LineWidth As Double
        Private FontSize As Double
        ''' <summary>
        ''' String fields start as Nothing, not as text, so calling an instance method such as Trim
        ''' or Length on one before it is assigned throws.
        ''' </summary>
        Private DefaultLabel As String
        Private GridSpacing As Double
        Private HeightRatio As Double
        Private WidthRatio As Double
        Private ThresholdLow As Double
        Private ThresholdHigh As Double
        Private Baseline As Double
        ''' <summary>
        ''' The declared upper bound of 25 allocates 26 Doubles at indexes 0 through 25, all
        ''' starting at 0, so a full pass runs For i = 0 To 25.
        ''' </summary>
        Private SampleValues(25) As Double
        Private MeanValue As Double
        Private VarianceValue As Double
        Private DeviationValue As Double
        Private ResidualValue As Double
        ''' <summary>
        ''' It has the same 0-to-25 range as SampleValues, so any index that is valid for one array
        ''' is valid for the other.
        ''' </summary>
        Private FittedValues(25) As Double
        Private SlopeValue As Double
        Private InterceptValue As Double
        Private CorrelationValue As Double
        Private PValue As Double
        Private ConfidenceLevel As Double
        Private ValuePrecision As Integer
        Private GroupCount As Integer
        Private GroupIndexes() As Integer
        Private ScaleFactor As Double
        Private RowOrder() As Integer
        Private ColumnOrder() As Integer
        Private ShiftX As Double
        Private ShiftY As Double
        Private MinCutoff As Double
        Private MaxCutoff As Double
        Private LowerBound As Double
        Private UpperBound As Double
        Private ExpansionRatio As Double
        Private PageNumber As Integer
        Private PageCount As Integer
        Private ReportTitle As String
        ''' <summary>
        ''' This form reference is Nothing until it is assigned, so any member access on it before
        ''' then throws.
        ''' </summary>
        Private PanelForm As ZENDEZO.PanelFrm
        Private HeSettings As Reporting2.HeType
        Private LineCount As Integer
        Private ColumnIndex As Integer
        Private RowIndex As Integer
        Private TableIndex As Integer
        Private XValues() As Double
        Private YValues() As Double
        Private ZValues() As Double
        Private ScatterInput As Reporting2.ScatPlotInType
        Private PointIndexes() As Integer
        Private HeaderRows As Integer
        Private FooterRows As Integer
        Private LabelIndex As Integer
        Private MarkerSize As Integer
        Private ColorIndex As Integer
        Private StyleIndex As Integer
        Private BarWidth As Double
        Private BarSpacing As Double
        ''' <summary>
        ''' Each FactorType array below is unallocated until ReDim or assignment, and ReDim without
        ''' Preserve drops any entries it already held.
        ''' </summary>
        Private LabelVarFactors() As Factors.FactorType
        Private RespVarFactors() As Factors.FactorType
        Private SubgroupVarFactors() As Factors.FactorType
        Private PointLabelVarFactors() As Factors.FactorType
        Private StageVarFactors() As Factors.FactorType
        Private FactorsLayer() As Factors.FactorType
        Private KeepOneVarFactors() As Factors.FactorType
        Private RemoveOneVarFactors() As Factors.FactorType
        Private FactorsPanel() As Factors.FactorType
        Private FactorsCell() As Factors.FactorType
        Private KeepMultVarFactors() As Factors.FactorType
        Private RemoveMultVarFactors() As Factors.FactorType
        Private FactorsExtra() As Factors.FactorType
        Private FactorsAlt() As Factors.FactorType
        Private Alpha As Double
        Private Beta As Double
        Private DegreesOfFreedom As Integer
        Private LowerLimits() As Double
        Private UpperLimits() As Double
        Private IterationCount As Integer
        Private MaxIterations As Integer
        Private ConvergenceCode As Integer
        Private StatusCode As Integer
        Private OutputPath As String
        Private ColumnMap() As Integer
        Private RowMap() As Integer
        Private WarningCount As Integer
        Private ErrorCount As Integer
        Private SkipCount As Integer
        Private RepeatCount As Integer
        Private Precision As Double
        Private DecimalPlaces As Integer
        Private MatrixPrintMode As MatrixPrintHelpers.MatPrintType
        Private PrintWidth As Integer
        Private RespLastRow As Integer
        Private SubgroupLastRow As Integer
        Private PointLabelLastRow As Integer
        Private StageLastRow As Integer
        Private FooterLines As Integer
        Private RowLabels() As String
        Private LabelLength As Integer
        Private DisplayName As String
        Private MinRange As Double
        Private MaxRange As Double
        Private KeepOneLastRow As Integer
        Private RemoveOneLastRow As Integer
        Private StartRow As Integer
        Private EndRow As Integer
        Private KeepMultLastRow As Integer
        Private RemoveMultLastRow As Integer
        Private SelectedIndex As Integer
        Private HoverIndex As Integer
        Private FocusIndex As Integer
        Private AnchorIndex As Integer
        Private WeightValues() As Double
        Private SortOrder As Integer
        Private FilterMode As Integer
        Private LabelVarCount As Integer
        Private SplitCount As Integer
        Private MergeCount As Integer
        Private JoinMode As Integer
        Private NestLevel As Integer
        Private DepthLevel As Integer
        Private TreeDepth As Integer
        Private RespVarCount As Integer
        Private SubgroupVarCount As Integer
        Private PointLabelVarCount As Integer
        Private StageVarCount As Integer
        Private ParentIndex As Integer
        Private KeepOneVarCount As Integer
        Private RemoveOneVarCount As Integer
        Private ChainLength As Integer
        Private CycleCount As Integer
        Private KeepMultVarCount As Integer
        Private RemoveMultVarCount As Integer
        Private RetryCount As Integer
        Private TimeoutSeconds As Integer
        ''' <summary>
        ''' Boolean flags such as this one and IsVisible start as False, so code that checks them
        ''' treats the state as off until it sets them.
        ''' </summary>
        Private IsEnabled As Boolean
        ''' <summary>
        ''' The bound of 2 gives three slots, at indexes 0, 1 and 2, and each starts at 0.
        ''' </summary>
        Private SelectionIndexes(2) As Integer
        Private MarkerCode As Integer
        Private ShapeCode As Integer
        Private ColorCodes() As Integer
        Private LineStyles() As Integer
        Private FillCode As Integer
        Private PanelObjects() As Reporting2.PanelObjType
        Private XbarItems() As ChartParameterTypes.Xbartype
        Private SeriesNames() As String
        Private CategoryNames() As String
        ''' <summary>
        ''' Each element of an Object array can hold a value of any type and is Nothing after ReDim
        ''' until it is set, so code that reads an element must handle Nothing and convert the value
        ''' before doing arithmetic.
        ''' </summary>
        Private RawValues() As Object
        Private CountValues() As Integer
        Private AverageValue As Double
        Private TotalValue As Double
        Private MedianValue As Double
        Private RankValues() As Integer
        Private LowestValue As Double
        Private HighestValue As Double
        Private QuantileValue As Double
        Private PercentileValue As Double
        ''' <summary>
        ''' The leading underscore keeps this name apart from any other member whose name differs
        ''' only in case, because Visual Basic identifiers are case-insensitive.
        ''' </summary>
        Private _chartParams As ChartParameterTypes.QCXbarParmsType
        Private ColumnSpan As Integer
        Private IsVisible As Boolean
        ''' <summary>
        ''' A two-dimensional array with no bounds is Nothing at first, and ReDim Preserve can
        ''' resize only its last dimension, so growing the row count while keeping the data needs a
        ''' new array and a copy.
        ''' </summary>
        Private CellValues(,) As Object
        Private FlagValues() As Boolean
        Private ItemCount As Integer
        Private ScaleX As Double
        Private ScaleY As Double
        Private ShiftDeltaX As Double
        Private ShiftDeltaY As Double
        Private SeedValue As Integer
        Private BufferValues() As Double
        ''' <summary>
        ''' MatrixA, MatrixB, MatrixC and the matrices below are rectangular Double arrays; once
        ''' allocated, GetUpperBound(0) gives the last row index and GetUpperBound(1) gives the last
        ''' column index.
        ''' </summary>
        Private MatrixA(,) As Double
        Private MatrixB(,) As Double
        Private Epsilon As Double
        Private MatrixC(,) As Double
        Private Momentum As Double
        Private LearningRate As Double
        Private EpochCount As Integer
        Private Threshold As Double
        Private BatchSize As Integer
        Private Weight As Double
        Private Priority As Integer
        Private InputPath As String
        Private FileName As String
        Private Offset As Double
        Private Headers() As String
        ''' <summary>
        ''' A bound of 15 allocates 16 elements, at indexes 0 through 15.
        ''' </summary>
        Private RulerItems(15) As Reporting2.RulerType
        Private ColumnWidth As Integer
        Private RowHeight As Integer
        Private Gamma As Double
        Private Coefficients() As Double
        Private CovarianceMatrix(,) As Double
        Private Kappa As Double
        Private Lambda As Double
        Private TransformMatrix(,) As Double
        Private Sigma As Double
        Private RotationMatrix(,) As Double
        Private Tau As Double
        Private Rho As Double
        Private Omega As Double
        Private Phi As Double
        Private SectionCount As Integer
        ''' <summary>
        ''' A bound of 1 allocates two elements, at indexes 0 and 1.
        ''' </summary>
        Private SectionItems(1) As Reporting2.SectionListType
        Private ViewIndex As Integer
        Private ZoomLevel As Integer
        Private GridCount As Integer
        Private DesignMatrix(,) As Double
        Private ResultMatrix(,) As Double
        Private ProjectedMatrix(,) As Double
        Private Exponent As Double
        Private ScatterPlots() As LegendStructures.ScatterPlotType
        Private LegendTitle As String
        Private ScatterBuilder As Reporting2.ScatPlotMakeType
        Private Intercept As Double
        Private CenterPoints() As Double
        Private EdgeValues() As Double
        Private CornerValues() As Double
        Private GradientValues() As Double
        Private HistogramBins() As Integer
        Private Skewness As Double
        Private Kurtosis As Double
        ''' <summary>
        ''' This field is a separate identifier from ColumnIndex above only because of the
        ''' underscore, since Visual Basic ignores case, and dropping the underscore would clash
        ''' with that field.
        ''' </summary>
        Private _columnIndex As Integer
        Private ShiftRatio As Double
        Private Damping As Double
        Private Stiffness As Double
        Private Viscosity As Double
        Private Density As Double
        Private ForceVector() As Double
        Private Mass As Double
        Private Drag As Double
        Private Lift As Double
        Private Pressure As Double
        Private Temperature As Double
        Private Energy As Double
        Private OrderIndexes() As Integer
        Private Velocity As Double
        Private FrameCount As Integer
        Private Acceleration As Double
        Private SliceCount As Integer
        Private FactorsMain() As Factors.FactorType
        Private VarInfo As AppEnums.VarInfoType
        Private ValueItems() As Values.ValueType
        Private ValueEntries() As Values.ValueType
        Private TextLines() As String
        Private NoteLines() As String
        Private Frequency As Double
        Private Period As Double
        Private Amplitude As Double
        Private Phase As Double
        Private Elasticity As Double
        Private Conductance As Double
        Private LoadMatrix(,) As Double
        Private StiffnessMatrix(,) As Double
        Private DampingMatrix(,) As Double
        Private NodeIndex As Integer
        Private NodeValues() As Double
        Private Bias As Double
        Private ObjectItems() As Object
        Private ItemIndex As Integer
        Private Ratio As Double
        Private Factor As Double
        Private Scale As Double
        Private Delta As Double
        Private MetaValues() As Object
        Private ExtraValues() As Object
        Private ReferenceValues() As Double
        Private TargetValues() As Double
        Private LabelTexts() As String
        Private TitleTexts() As String
        Private Caption As String
        Private Margin As Double
        Private ParameterValues() As Object
        Private Floor As Double
        Private Ceiling As Double
        Private InitialValues() As Double
        Private FinalValues() As Double
        ''' <summary>
        ''' The brackets let the keyword Step serve as a field name, and an unqualified reference
        ''' must keep them, because a bare Step is read as the keyword used in For loops.
        ''' </summary>
        Private [Step] As Double
        ''' <summary>
        ''' A bound of 9 allocates ten Doubles, at indexes 0 through 9, and each starts at 0.
        ''' </summary>
        Private GuessValues(9) As Double
        Private Limit As Double
        Private Reach As Double
        Private Span As Double
        Private IndexOffset As Integer
        Private Description As String
        Private SlotIndex As Integer
        ''' <summary>
        ''' SlotIndex and MaxSlots both start at 0, so a test such as SlotIndex &lt; MaxSlots is
        ''' False until MaxSlots is given a positive value.
        ''' </summary>
        Private MaxSlots As Integer

    End Class
End Namespace
