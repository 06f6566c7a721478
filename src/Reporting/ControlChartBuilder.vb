' Declares the private instance state of a sealed, assembly-scoped builder: scalars for layout,
' scaling and limits, fixed-size weight and ruler tables, and dynamically sized arrays of factors,
' coordinates, matrices and chart records. No field has an initializer, so every Double and
' Integer starts at zero, every Boolean at False, and every String and unsized array at Nothing.
' Any member that reads these fields therefore depends on an earlier step having assigned or
' allocated them. Fixed-size arrays are allocated with the instance, and their declared bound is
' the last valid index rather than the length.
Namespace Reporting
Partial Friend NotInheritable Class ControlChartBuilder

    Private LeftMargin As Double
    Private RightMargin As Double
    ''' <summary>
    ''' Holds a Reporting2.BreakParmType value; whether it starts as Nothing or as a zeroed
    ''' structure depends on whether that type is a class or a structure.
    ''' </summary>
    Private BreakParameters As Reporting2.BreakParmType
    Private BreakCount As Integer
    Private TopMargin As Double
    Private BottomMargin As Double
    Private GrandMean As Double
    Private PlotHeight As Double
    Private SigmaCombined As Double
    Private PointCount As Integer
    Private MinimumX As Double
    Private LabelCount As Integer
    Private MaximumX As Double
    Private MinimumY As Double
    Private MaximumY As Double
    Private TickSpacing As Double
    Private LabelOffset As Double
    ''' <summary>
    ''' Unsized array: it stays Nothing until a ReDim or an assignment gives it storage, so indexing
    ''' it or reading its Length before then throws NullReferenceException; ReDim AxisTitles(n)
    ''' yields n + 1 elements, indices 0 to n.
    ''' </summary>
    Private AxisTitles() As String
    Private SeriesCount As Integer
    Private GridLines As Integer
    Private XScale As Double
    Private YScale As Double
    Private ZoomFactor As Double
    Private RotationAngle As Double
    Private FontName As String
    Private TitleSize As Double
    Private SubtitleSize As Double
    Private LegendWidth As Double
    Private LegendHeight As Double
    Private Threshold As Double
    Private Tolerance As Double
    ''' <summary>
    ''' Declared with upper bound 25, so it holds 26 Doubles at indices 0 through 25, all zero at
    ''' construction, and index 26 throws IndexOutOfRangeException; a later ReDim without Preserve
    ''' would resize it and clear its contents.
    ''' </summary>
    Private SampleWeights(25) As Double
    Private CenterX As Double
    Private CenterY As Double
    Private Radius As Double
    Private CombinedVariance As Double
    ''' <summary>
    ''' Same shape as SampleWeights, 26 elements indexed 0 to 25, so a loop can walk both with one
    ''' index range; they are separate storage, and writing one leaves the other unchanged.
    ''' </summary>
    Private MeanWeights(25) As Double
    Private ConstantD3 As Double
    Private ScaledMean As Double
    Private Variance As Double
    Private Sigma As Double
    Private Weight As Double
    Private ValuePrecision As Integer
    Private ColumnCount As Integer
    Private RowIndices() As Integer
    Private Scale As Double
    Private GroupIndices() As Integer
    Private SubgroupSizes() As Integer
    Private LowerLimit As Double
    Private CombinedSigma As Double
    Private CenterLine As Double
    Private LowerControl As Double
    Private SigmaSpread As Double
    Private PrimaryDelta As Double
    Private Increment As Double
    Private PageNumber As Integer
    Private PageCount As Integer
    Private ReportTitle As String
    ''' <summary>
    ''' Reference to a ZENDEZO.PanelFrm that is Nothing until assigned, so member access through it
    ''' before assignment throws NullReferenceException.
    ''' </summary>
    Private _panel As ZENDEZO.PanelFrm
    Private HeaderStyle As Reporting2.HeType
    Private PanelIndex As Integer
    Private ColumnWidth As Integer
    Private RowHeight As Integer
    Private CellPadding As Integer
    Private XCoordinates() As Double
    Private YCoordinates() As Double
    Private ZCoordinates() As Double
    Private ScatterInput As Reporting2.ScatPlotInType
    Private PointStyles() As Integer
    Private MarkerSize As Integer
    Private LineWidth As Integer
    Private DecimalPlaces As Integer
    Private ColorIndex As Integer
    Private FillPattern As Integer
    Private Precision As Integer
    Private MeanShift As Double
    Private StdShift As Double
    ''' <summary>
    ''' Each of these FactorType arrays starts as Nothing on its own, and allocating one does not
    ''' size the rest; a count such as LabelVarCount is a separate Integer that the language does
    ''' not keep in step with the array's length.
    ''' </summary>
    Private LabelVarFactors() As Factors.FactorType
    Private RespVarFactors() As Factors.FactorType
    Private SubgroupVarFactors() As Factors.FactorType
    Private PointLabelVarFactors() As Factors.FactorType
    Private StageVarFactors() As Factors.FactorType
    Private NestedFactors() As Factors.FactorType
    Private KeepOneVarFactors() As Factors.FactorType
    Private RemoveOneVarFactors() As Factors.FactorType
    Private InteractionFactors() As Factors.FactorType
    Private SplitFactors() As Factors.FactorType
    Private KeepMultVarFactors() As Factors.FactorType
    Private RemoveMultVarFactors() As Factors.FactorType
    Private OrderedFactors() As Factors.FactorType
    Private SelectedFactors() As Factors.FactorType
    Private Baseline As Double
    Private Ceiling As Double
    Private SampleSize As Integer
    ''' <summary>
    ''' Residuals and Predictions are separate unsized arrays, and nothing in their declarations
    ''' ties their lengths together, so pairing them by index relies on both being allocated to the
    ''' same bound.
    ''' </summary>
    Private Residuals() As Double
    Private Predictions() As Double
    Private IterationLimit As Integer
    Private ConvergenceCount As Integer
    Private StartIndex As Integer
    Private EndIndex As Integer
    ''' <summary>
    ''' Starts as Nothing, not as an empty string; String.IsNullOrEmpty treats both alike, but
    ''' reading an instance member such as Length on Nothing throws.
    ''' </summary>
    Private CalcRowsText As String
    Private SortOrder() As Integer
    Private RankOrder() As Integer
    Private LeftPosition As Integer
    Private TopPosition As Integer
    Private WidthPixels As Integer
    Private DataRowCount As Integer
    Private AspectRatio As Double
    Private VarLastRow As Integer
    Private MatrixPrint As MatrixPrintHelpers.MatPrintType
    Private LastDataRow As Integer
    Private RespLastRow As Integer
    Private SubgroupLastRow As Integer
    Private PointLabelLastRow As Integer
    Private StageLastRow As Integer
    Private IndentLevel As Integer
    Private LabelTexts() As String
    Private MarkerCount As Integer
    Private Caption As String
    Private MinBound As Double
    Private MaxBound As Double
    Private KeepOneLastRow As Integer
    Private RemoveOneLastRow As Integer
    Private ItemCount As Integer
    Private VisibleCount As Integer
    Private KeepMultLastRow As Integer
    Private RemoveMultLastRow As Integer
    Private FocusIndex As Integer
    Private HoverIndex As Integer
    Private DragIndex As Integer
    Private DropIndex As Integer
    Private Histogram() As Double
    Private BinCount As Integer
    Private BinWidth As Integer
    Private LabelVarCount As Integer
    Private CornerRadius As Integer
    Private Padding As Integer
    Private Margin As Integer
    Private Spacing As Integer
    Private Indent As Integer
    Private Gutter As Integer
    Private RespVarCount As Integer
    Private SubgroupVarCount As Integer
    Private PointLabelVarCount As Integer
    Private StageVarCount As Integer
    Private Retries As Integer
    Private KeepOneVarCount As Integer
    Private RemoveOneVarCount As Integer
    Private Checkpoint As Integer
    Private Marker As Integer
    Private KeepMultVarCount As Integer
    Private RemoveMultVarCount As Integer
    Private Mask As Integer
    Private Code As Integer
    Private IncludeRow As Boolean
    ''' <summary>
    ''' Upper bound 2 gives three Integer slots, indices 0, 1 and 2, all zero at construction.
    ''' </summary>
    Private IndexMap(2) As Integer
    Private Anchor As Integer
    Private Rank As Integer
    Private Ordinals() As Integer
    Private Groups() As Integer
    Private Kind As Integer
    Private PanelObjects() As Reporting2.PanelObjType
    ''' <summary>
    ''' Array of ChartParameterTypes.Xbartype records, Nothing until allocated; ReDim Preserve keeps
    ''' the existing records when growing it, while a plain ReDim discards them.
    ''' </summary>
    Private _subgroups() As ChartParameterTypes.Xbartype
    Private ColumnNames() As String
    Private RowNames() As String
    Private Values() As Object
    Private Sequence() As Integer
    Private Alpha As Double
    Private Beta As Double
    Private Gamma As Double
    Private Lookup() As Integer
    Private Lower As Double
    Private Upper As Double
    Private Midpoint As Double
    Private Span As Double
    Private _chartParams As ChartParameterTypes.QCXbarParmsType
    Private Level As Integer
    Private IsEnabled As Boolean
    ''' <summary>
    ''' Two-dimensional and unsized: ReDim CellMatrix(r, c) allocates (r + 1) by (c + 1) elements,
    ''' so ReDim CellMatrix(2, 3) gives 3 rows of 4 cells, 12 in all, and only the last dimension
    ''' can change under ReDim Preserve.
    ''' </summary>
    Private CellMatrix(,) As Object
    Private Flags() As Boolean
    Private ActiveIndex As Integer
    Private Shift As Double
    Private Slope As Double
    Private Intercept As Double
    Private Correlation As Double
    Private Position As Integer
    Private Coefficients() As Double
    Private Matrix(,) As Double
    ''' <summary>
    ''' Like the other rectangular Double arrays here, it starts as Nothing; once allocated,
    ''' GetUpperBound(0) and GetUpperBound(1) give its row and column bounds.
    ''' </summary>
    Private CovarianceMatrix(,) As Double
    Private Determinant As Double
    Private DesignMatrix(,) As Double
    Private Deviation As Double
    Private Ratio As Double
    Private ColorCount As Integer
    Private Exponent As Double
    Private Direction As Integer
    Private Limit As Double
    Private CurrentRow As Integer
    Private Title As String
    Private Subtitle As String
    Private Opacity As Double
    Private _messages() As String
    ''' <summary>
    ''' Upper bound 15 allocates 16 RulerType slots, indices 0 to 15, at construction.
    ''' </summary>
    Private _rulers(15) As Reporting2.RulerType
    Private Columns As Integer
    Private Rows As Integer
    Private Angle As Double
    Private Ticks() As Double
    Private AltCenterMatrix(,) As Double
    Private MaxRangeUpper As Double
    Private Height As Double
    Private Weights(,) As Double
    Private Depth As Double
    Private Offsets(,) As Double
    Private Left As Double
    Private Right As Double
    Private Top As Double
    Private Bottom As Double
    Private SectionCount As Integer
    ''' <summary>
    ''' Upper bound 1 allocates two SectionListType slots, indices 0 and 1; SectionCount is a
    ''' separate Integer that starts at zero and is not linked to this array's length by the
    ''' language.
    ''' </summary>
    Private Sections(1) As Reporting2.SectionListType
    Private CurrentSubgroup As Integer
    Private LastSection As Integer
    Private Cursor As Integer
    Private CountMatrix(,) As Double
    Private ErrorTable(,) As Double
    Private Estimates(,) As Double
    Private Variation As Double
    ''' <summary>
    ''' Scatter plot records from LegendStructures, Nothing until allocated; ScatterBuilder and
    ''' ScatterInput are separate fields and each holds its own value.
    ''' </summary>
    Private ScatterPlots() As LegendStructures.ScatterPlotType
    Private Description As String
    Private ScatterBuilder As Reporting2.ScatPlotMakeType
    Private Gain As Double
    Private Xs() As Double
    Private Ys() As Double
    Private Zs() As Double
    Private Samples() As Double
    Private ClassIndices() As Integer
    Private Momentum As Double
    Private Friction As Double
    Private ColumnIndex As Integer
    Private Energy As Double
    Private Intensity As Double
    Private Density As Double
    Private Frequency As Double
    Private Period As Double
    Private Phases() As Double
    Private Amplitude As Double
    Private Wavelength As Double
    Private Damping As Double
    Private Harmonic As Integer
    Private Phase As Double
    Private Velocity As Double
    Private Acceleration As Double
    Private Buckets() As Integer
    Private Magnification As Double
    Private Generation As Integer
    Private Tension As Double
    Private Cycle As Integer
    Private AllFactors() As Factors.FactorType
    Private VarInfo As AppEnums.VarInfoType
    ''' <summary>
    ''' PlotValues and DefaultValues are distinct arrays, but assigning one array variable to the
    ''' other copies only the reference, after which both names refer to the same elements.
    ''' </summary>
    Private PlotValues() As Values.ValueType
    Private DefaultValues() As Values.ValueType
    Private Headers() As String
    Private Footers() As String
    Private Ordinate As Double
    Private Abscissa As Double
    Private Median As Double
    Private Quartile As Double
    Private Percentile As Double
    Private Quantile As Double
    Private Distances(,) As Double
    Private Projection(,) As Double
    Private Rotation(,) As Double
    Private Hue As Integer
    Private Coordinates() As Double
    Private Saturation As Double
    Private Items() As Object
    Private Brightness As Integer
    Private Contrast As Double
    Private Sharpness As Double
    Private Smoothness As Double
    Private Roughness As Double
    Private Cells() As Object
    Private Entries() As Object
    Private Deltas() As Double
    Private Sums() As Double
    Private Names() As String
    Private Aliases() As String
    Private Label As String
    Private Shape As Double
    Private Records() As Object
    Private Drift As Double
    Private LastBarLow As Double
    Private Lags() As Double
    Private Autocorrelations() As Double
    Private Bias As Double
    ''' <summary>
    ''' Upper bound 9 gives ten Doubles, indices 0 through 9, all zero at construction.
    ''' </summary>
    Private Gradients(9) As Double
    Private Resolution As Double
    Private Exposure As Double
    Private Tint As Double
    Private Bucket As Integer
    Private Key As String
    Private Seed As Integer
    ''' <summary>
    ''' Capacity, like Seed and Bucket, is an Integer that starts at zero; Integer arithmetic on
    ''' these fields throws OverflowException past 2,147,483,647 while overflow checking is on,
    ''' which is the Visual Basic default.
    ''' </summary>
    Private Capacity As Integer
End Class
End Namespace
