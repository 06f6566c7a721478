' Declares the per-instance working state of a partial, non-inheritable class: numeric scalars,
' text fields, record-typed fields and arrays that other parts of the same class can read and
' write. Because they are fields rather than locals, each value persists between method calls on
' one instance. Anything one method leaves behind is visible to the next, so the order of calls
' matters. Nothing here is initialised explicitly, so each field starts at its language default
' until some code assigns it.
Namespace Reporting
Partial Friend NotInheritable Class PlotGenerator
   ' Variables
   Dim ScratchPower As Double
   ''' <summary>
   ''' Integer and Double fields start at 0, so a counter or flag that is read before any assignment
   ''' reads as zero rather than raising an error.
   ''' </summary>
   Dim PowerErrorFlag As Integer
   Dim FunctionResult As Double
   Dim ArgumentX As Double
   Dim ArgumentY As Double
   Dim ScaledRatio As Double
   Dim Remainder As Double
   Dim RangeSpread As Double
   Dim RowLimit As Integer
   Dim IterationCount As Integer
   Dim ResidualDf As Double
   Dim ScratchProduct As Double
   Dim GroupIndex As Integer
   Dim SumValue As Double
   Dim ScaleValue As Double
   Dim FlatCounter As Integer
   Dim StepSize As Double
   Dim LowerBound As Double
   Dim UpperBound As Double
   Dim Margin As Double
   Dim PreviousValue As Double
   Dim PointState As Integer
   Dim FunctionCode As Integer
   Dim FunctionTokenCount As Integer
   Dim HitCount As Integer
   Dim Candidate As Double
   Dim BestCandidate As Double
   Dim TotalWeight As Double
   Dim Tolerance As Double
   Dim StatusCode As Integer
   Dim PreviousIndex As Integer
   Dim TriangularIndex As Integer
   Dim PreviousPoint As Double
   Dim TempCoefficient As Double
   Dim InnerIndex As Integer
   Dim CurrentValue As Double
   Dim FirstPassFlag As Integer
   Dim PriorValue As Double
   Dim TotalMax As Double
   Dim ObservationCount As Integer
   Dim ParameterCount As Integer
   Dim StepDivisor As Integer
   Dim AdjustCount As Integer
   Dim OutIndex As Integer
   ''' <summary>
   ''' String fields start as Nothing, not as a text value, so calling an instance member such as
   ''' Length on one before assignment throws a NullReferenceException.
   ''' </summary>
   Dim TitleText As String
   Dim ColumnNo As Integer
   Dim RowNo As Integer
   Dim HeaderText As String
   Dim StringCount As Integer
   Dim OutCount As Integer
   Dim TokenIndex As Integer
   Dim ScanFlag As Integer
   Dim StatusMessage As String
   Dim FirstChar As String
   Dim CurrentToken As String
   Dim ResultCount As Integer
   Dim TextBuffer As String
   Dim WordLength As Integer
   Dim MaxLength As Integer
   Dim TokenLength As Integer
   Dim MaxTokenLength As Integer
   Dim CharText As String
   Dim Position As Integer
   Dim TextLength As Integer
   Dim TagText As String
   Dim KeyText As String
   Dim StoredValueA As Double
   Dim SqrtAbsSum As Double
   Dim SeriesCount As Integer
   Dim _minValue As Double
   Dim _maxValue As Double
   Dim _sumValue As Double
   Dim _varianceValue As Double
   Dim ScratchValueB As Double
   Dim ScratchValueC As Double
   Dim LastValue As Double
   Dim RecordIndex As Integer
   Dim ColumnIndex As Integer
   Dim MissingCount As Integer
   Dim PlotLevel As Integer
   Dim PassCounter As Integer
   Dim SearchDepth As Integer
   Dim LabelIndex As Integer
   Dim GroupCount As Integer
   Dim LoopIndex As Integer
   Dim TypeCode As Integer
   Dim TokenCount As Integer
   Dim ErrorText As String
   Dim RowIndex As Integer
   Dim PlotCount As Integer
   Dim SourceText As String
   Dim FormatText As String
   Dim VarIndex As Integer
   Dim ObsIndex As Integer
   Dim ValueIndex As Integer
   Dim UpperToken As String
   Dim LabelText As String
   Dim ErrorLine As String
   Dim HeaderRows As Integer
   Dim ReportRows As Integer
   Dim PlotKind As Integer
   Dim InitialStep As Double
   Dim IterationNo As Integer
   Dim NumObservations As Integer
   Dim SummaryLabel As String
   Dim CommandText As String
   Dim ScanIndex As Integer
   Dim ParseIndex As Integer
   Dim ColumnCount As Integer
   Dim RowCount As Integer
   Dim ValueCount As Integer
   Dim LabelTitle As String
   Dim FormatIndex As Integer
   Dim ParseText As String
   Dim ElementIndex As Integer
   Dim ScanLimit As Integer
   Dim ParamLimit As Integer
   Dim MinLength As Integer
   Dim FooterText As String
   Dim Alpha As Double
   Dim ColorIndex As Integer
   Dim MarkerIndex As Integer
   Dim LineIndex As Integer
   Dim FontIndex As Integer
   Dim SymbolIndex As Integer
   Dim AxisIndex As Integer
   Dim VerboseFlag As Integer
   Dim MaxPasses As Integer
   Dim ResultMessage As String
   Dim Offset As Double
   Dim Decay As Double
   Dim Factor As Double
   Dim Damping As Double
   Dim SuffixText As String
   Dim TitleSuffix As String
   Dim DependentIndex As Integer
   Dim Tolerance2 As Double
   Dim DecimalPlaces As Integer
   Dim VariableLabelIndex As Integer
   Dim ValueTotal As Integer
   Dim LeftText As String
   Dim CharIndex As Integer
   Dim CharCode As Integer
   Dim OptionText As String
   Dim OperatorChars As String
   Dim OperatorIndex As Integer
   Dim ErrorCount As Integer
   Dim NumDecimals As Integer
   Dim Epsilon As Double
   ''' <summary>
   ''' These fields use structure or class types from other namespaces; until assigned they hold
   ''' those types' default values.
   ''' </summary>
   Dim ReportCursor As Reporting2.HeType
   Dim ScatterInput As Reporting2.ScatPlotInType
   Dim ScatterPlots() As LegendStructures.ScatterPlotType
   ''' <summary>
   ''' In Visual Basic the number in the declaration is the upper bound, not the element count, so
   ''' SectionItems is allocated with two entries, indexes 0 and 1.
   ''' </summary>
   Dim SectionItems(1) As Reporting2.SectionListType
   Dim MatrixPrinter As MatrixPrintHelpers.MatPrintType
   ''' <summary>
   ''' Arrays declared with empty parentheses hold Nothing until a ReDim or an assignment gives them
   ''' storage; indexing one before that throws.
   ''' </summary>
   Dim PanelValues() As Values.ValueType
   Dim ObsIndexes() As Integer
   Dim CellRef As Reporting2.AxisInfo
   ''' <summary>
   ''' Upper bound 10 gives eleven Rulers, indexes 0 to 10.
   ''' </summary>
   Dim Rulers(10) As Reporting2.RulerType
   Dim Captions() As String
   Dim RawValues() As Object
   Dim XValues() As Double
   Dim YValues() As Double
   Dim WeightValues() As Double
   Dim ObservedValues() As Double
   Dim PlotMaker As Reporting2.ScatPlotMakeType
   Dim PanelObjects() As Reporting2.PanelObjType
   ''' <summary>
   ''' This form reference stays Nothing until an instance is assigned to it.
   ''' </summary>
   Dim PanelForm As ZENDEZO.PanelFrm
   Dim ColumnIndexes() As Integer
   ''' <summary>
   ''' Five names, indexes 0 to 4.
   ''' </summary>
   Dim ColumnNames(4) As String
   Dim LowerLimit As Double
   Dim UpperLimit As Double
   Dim ValueRow() As Object
   Dim ParamRow() As Object
   ''' <summary>
   ''' Both matrices are two-dimensional and unallocated. Their row and column sizes must be set by
   ''' a ReDim before any element is used.
   ''' </summary>
   Dim CovarianceMatrix(,) As Double
   Dim DesignMatrix(,) As Double
   Dim LabelNames() As String
   Dim ParamNames() As String
   Dim LowerBounds() As Double
   Dim OptionNames() As String
   Dim ParamValues() As Double
   Dim PreviousParams() As Double
   Dim ParamStatus() As Double
   Dim HessianPacked() As Double
   Dim HessianCopy() As Double
   Dim Direction() As Double
   Dim Gradient() As Double
   Dim StepScale() As Double
   Dim UpperParams() As Double
   Dim RowMap() As Integer
   Dim ColMap() As Integer
   Dim FormulaParts() As String
   ''' <summary>
   ''' PartLengths, KeywordList and FunctionNames each have upper bound 26, which is 27 slots. They
   ''' therefore share the index range 0 to 26, so one index can address matching entries in all
   ''' three.
   ''' </summary>
   Dim PartLengths(26) As Integer
   Dim KeywordList(26) As String
   Dim FunctionNames(26) As String
   ''' <summary>
   ''' The stack and token arrays start unallocated; their size is set only when storage is given to
   ''' them.
   ''' </summary>
   Dim OperandStack() As Double
   Dim ExprTokens() As String
   Dim TokenList() As String
   Dim OperatorNames() As String
   Dim ValueStack() As Double
   Dim TokenPositions() As Integer
   Dim ValueIndexes() As Integer
   Dim LabelList() As String
   ''' <summary>
   ''' Two labels, indexes 0 and 1, matching the two-element shape of SectionItems.
   ''' </summary>
   Dim ParamLabels(1) As String
   Dim FittedValues() As Double
   Dim ResidualValues() As Double
   Dim ReportTitle As String
End Class
End Namespace
