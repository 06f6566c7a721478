' Declares the per-instance state of a Friend, NotInheritable partial class. The state is made of
' integer counters and indexes, double-precision statistics, label strings, one- and
' two-dimensional arrays, and values of types from the Reporting2, Factors, LegendStructures,
' Values and AppEnums namespaces. Every field is a private instance member, so all parts of the
' partial class read and write the same copies, while each instance keeps its own set. Only two of
' the arrays exist from construction, so the rest are usable only if members size them before any
' member reads them.
Namespace Reporting

    Friend NotInheritable Partial Class ScatterPlotExporter

        ''' <summary>
        ''' Every field here is per-instance state with no initializer, so numeric fields start at
        ''' zero, strings start as Nothing, and arrays declared with empty parentheses hold no
        ''' storage until a ReDim gives them bounds.
        ''' </summary>
        Private TempValue As Double
        ''' <summary>
        ''' Zero is also the lowest index of any array sized here. A zero left in these Integer
        ''' fields therefore cannot, by itself, tell an unassigned index from one that points at the
        ''' first element.
        ''' </summary>
        Private XVariableIndex As Integer
        Private YVariableIndex As Integer
        Private XColumn As Integer
        Private YColumn As Integer
        Private ValueBuffer As Double
        Private LeftStatistic As Double
        Private StatisticD As Double
        ''' <summary>
        ''' While these strings are Nothing, the Visual Basic = operator treats them as equal to an
        ''' empty string. Calling an instance member such as Length on them still throws until they
        ''' are assigned.
        ''' </summary>
        Private PrimaryLabel As String
        Private SecondaryLabel As String
        Private InertiaSum As Double
        Private CurrentMeasure As Double
        Private CoordX1 As Double
        Private CoordY1 As Double
        Private ColumnCursor As Integer
        ''' <summary>
        ''' Indexing this array or calling UBound on it before a ReDim throws, so any code that
        ''' reads it has to run after the step that sizes it.
        ''' </summary>
        Private GroupNames() As String
        Private ColumnTitles() As String
        Private RowLabels() As String
        Private ColumnLabels() As String
        Private MassRow As Double
        Private ProportionTotal As Double
        Private ProportionColumn As Double
        Private MaxDisplayRows As Integer
        Private ColumnBatchSize As Integer
        Private InertiaRow As Double
        Private InertiaColumn As Double
        Private MarginDistance As Double
        Private ScoreValue As Double
        Private FootnoteText As String
        Private DisplayPrecision As Integer
        Private SortedIndexes() As Integer
        Private ColumnMasses() As Double
        Private ColumnDistances() As Double
        Private RowDistances() As Double
        Private ColumnSumSquares() As Double
        Private RowScaleFactors() As Double
        Private ColumnScaleFactors() As Double
        Private ColumnInverseRoots() As Double
        Private AlphaLevel As Double
        Private PercentX As Double
        Private PercentY As Double
        Private ChunkEndColumn As Integer
        ''' <summary>
        ''' Being a Double, a zero here used as a divisor gives Infinity or NaN instead of raising
        ''' an exception. A division result therefore has to be checked rather than caught.
        ''' </summary>
        Private GrandTotal As Double
        Private RowMasses() As Double
        Private ChunkLastRow As Integer
        Private ChiSquareStat As Double
        ''' <summary>
        ''' ReDim Preserve on a two-dimensional array can change only the last dimension, so a table
        ''' that must keep its values while it grows can grow only in its column count.
        ''' </summary>
        Private NormalizedTable(,) As Double
        Private ChunkStartRow As Integer
        Private ChunkStartIndex As Integer
        ''' <summary>
        ''' For a two-dimensional array, UBound with one argument reports only the first dimension.
        ''' The second dimension needs UBound(ExtremaBounds, 2), and both dimensions start at index
        ''' 0.
        ''' </summary>
        Private ExtremaBounds(,) As Double
        Private NumberFormat As String
        Private ProjectTitle As String
        ''' <summary>
        ''' This reference starts as Nothing, so any member access through it throws a
        ''' NullReferenceException until an instance has been assigned.
        ''' </summary>
        Private ParentPanel As ZENDEZO.PanelFrm
        Private RowProjections(,) As Double
        Private ColumnProjections(,) As Double
        Private ProjectionBounds(,) As Double
        Private ColumnScores(,) As Double
        Private ReportFormat As Reporting2.HeType
        Private RowIndex As Integer
        Private AdjustedRowIndex As Integer
        Private CellIndex As Integer
        Private ClusterAssignments() As Integer
        Private DimensionCount As Integer
        Private RowStatusFlags() As Integer
        Private ColumnWeights() As Double
        Private RowWeights() As Double
        Private ScatterInput As Reporting2.ScatPlotInType
        Private VariableIndex As Integer
        Private RowLabelText As String
        Private ColumnIndex As Integer
        Private PairRowIndex As Integer
        Private PairColumnIndex As Integer
        Private LoopIndex As Integer
        Private ContingencyTable(,) As Double
        Private ScaleTotal As Double
        Private PercentValue As Double
        Private CurrentLabel As String
        Private LinesWritten As Integer
        Private RowCount As Integer
        Private ExtendedRowCount As Integer
        Private OutputMode As Integer
        Private SpacingUnitA As Integer
        Private ReadStatus As Integer
        Private PlotSpacingA As Integer
        Private ColumnCount As Integer
        Private MaxPanelRows As Integer
        Private LabelRowCount As Integer
        Private ExtendedColumnCount As Integer
        Private ScatterCount As Integer
        Private ColumnCountTotal As Integer
        Private HalfRowCount As Integer
        Private DataSetCount As Integer
        Private MaxRequestedRows As Integer
        Private ScoreTableSlot As Integer
        Private TotalLabelCount As Integer
        Private HasGroupOption As Integer
        Private SampleCount As Integer
        Private ShowBoundary As Integer
        Private PanelWidth As Integer
        Private SupplementaryCount As Integer
        Private ItemCursor As Integer
        Private ComponentCount As Integer
        ''' <summary>
        ''' A one-dimensional array such as this one can grow or shrink with ReDim Preserve and keep
        ''' its existing elements up to the new bound. Shrinking drops the elements above that
        ''' bound.
        ''' </summary>
        Private PanelObjects() As Reporting2.PanelObjType
        Private ParenthesisSuffix As String
        Private CorrespondenceMatrix(,) As Double
        Private RowMarginSum As Double
        Private ScaledColumnMatrix(,) As Double
        Private TopPlotFlag As Integer
        Private PlotRowIndexes() As Integer
        Private BottomPlotFlag As Integer
        Private PlotVariantMode As Integer
        Private RowProfileMatrix(,) As Double
        Private CombinedMeasure As Double
        Private AnalysisMode As Integer
        Private MaxLineLength As Integer
        Private HeaderIndex As Integer
        Private RawCellTexts() As String
        Private FactorDefinitions() As Factors.FactorType
        Private CellRowCursor As Integer
        Private DisplayRowCount As Integer
        Private PrimaryRowLabels() As String
        Private SecondaryRowLabels() As String
        Private ColumnHeaders() As String
        Private BlockHeight As Integer
        Private ResourceStrings() As String
        ''' <summary>
        ''' Visual Basic bounds are upper bounds, so this array has eleven slots, indexes 0 through
        ''' 10, and is created along with the instance rather than by a later ReDim.
        ''' </summary>
        Private RulerDefinitions(10) As Reporting2.RulerType
        ''' <summary>
        ''' A ReDim without Preserve on this or any other array field replaces the storage, so every
        ''' element returns to its default and earlier contents are lost.
        ''' </summary>
        Private SecondaryFactors() As Factors.FactorType
        Private TitleText As String
        Private RoundingScale As Double
        Private LegendStyle As Integer
        Private PanelIndex As Integer
        Private PlotCountA As Integer
        ''' <summary>
        ''' An upper bound of 1 gives exactly two slots, indexes 0 and 1, created along with the
        ''' instance.
        ''' </summary>
        Private SectionList(1) As Reporting2.SectionListType
        Private SeriesCount As Integer
        Private PointIndex As Integer
        Private LabelOffset As Integer
        Private RowSlotCount As Integer
        Private ChunkOrdinal As Integer
        Private PlotSlotA As Integer
        Private OrdinalMax As Integer
        Private ColumnGroupCount As Integer
        Private ProfileRowCount As Integer
        Private ProfileColumnCount As Integer
        Private PlotTypes() As LegendStructures.ScatterPlotType
        Private SeriesTitle As String
        Private PlotBuilder As Reporting2.ScatPlotMakeType
        Private MarkerSize As Integer
        Private RowTotalAccumulator As Double
        Private ExtraColumnCount As Integer
        Private ExtraFactors() As Factors.FactorType
        Private ExportPath As String
        Private TempColumnBuffer() As Double
        Private HeaderWritten As Integer
        Private GroupOrientation As Integer
        Private VariableLabelCount As Integer
        ''' <summary>
        ''' Arrays are reference types, so assigning another array field to this one makes both
        ''' names refer to the same storage. A later write through either name is then seen through
        ''' the other, until one of them is given a new array by ReDim.
        ''' </summary>
        Private CombinedFactors() As Factors.FactorType
        Private SourceName As String
        Private VariableInfo As AppEnums.VarInfoType
        Private CurrentRowLabel As String
        Private ValueItems() As Values.ValueType
        Private RowStatistic As Double
        Private GroupDescriptions() As String
        Private WeightedScoreMatrix(,) As Double
        ''' <summary>
        ''' Elements of an Object array start as Nothing. A Double or Integer stored here is boxed,
        ''' so reading it back as a number needs a conversion, and comparing two elements with Is
        ''' compares references, not values.
        ''' </summary>
        Private ReportRowValues() As Object
        Private ReportFileName As String
        Private DataRecords() As Object
        ''' <summary>
        ''' ReDim with upper bounds r and c gives (r + 1) * (c + 1) elements. For example, ReDim
        ''' DataMatrix(2, 3) holds 3 * 4 = 12 values, indexed (0, 0) through (2, 3).
        ''' </summary>
        Private DataMatrix(,) As Double
        Private OriginalLabels() As String
        Private FormattedValues() As Object
        Private OutputTitle As String

    End Class

End Namespace
