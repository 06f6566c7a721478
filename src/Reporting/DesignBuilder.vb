' Declares the private instance state of DesignBuilder and nothing else: numeric counters and
' indexes, real-valued accumulators, strings, Object slots, fixed and resizable arrays, and fields
' typed to structures from the Reporting2, LegendStructures, Values, MatrixPrintHelpers,
' ResultHolder, Factors and LegendDrawing namespaces. No field is Shared, so every DesignBuilder
' instance carries its own copy. Because the class is Partial, members that read and write these
' fields can be declared in separate Partial declarations of the same class. Until something
' assigns them, numeric fields hold zero and String, Object and unsized array fields hold Nothing.
Namespace Reporting
Partial Friend NotInheritable Class DesignBuilder
    ''' <summary>
    ''' These fields have no initializers, so each Double starts at 0.0 and each Integer at 0 when
    ''' the instance is created.
    ''' </summary>
    Private _realValue01 As Double
    ''' <summary>
    ''' In VB.NET one As clause types every name in its list, so all four of these are Integer. The
    ''' same rule applies to every multi-name declaration below.
    ''' </summary>
    Private _intValue01, _intValue02, _intValue03, _intValue04 As Integer
    Private _realValue02 As Double
    Private _intValue05, _intValue06, _intValue07, _intValue08 As Integer
    Private UnitValue, MeanSpacing As Double
    Private ColumnIndex2, RowIndex2, LayerIndex, SlotIndex, _intValue13, _intValue14 As Integer
    Private _fixedCombinations As Double
    Private _intValue15, _intValue16 As Integer
    Private _currentValue As Double
    Private _intValue17, _intValue18 As Integer
    ''' <summary>
    ''' String fields start as Nothing, so code that calls instance methods on them before assigning
    ''' them raises NullReferenceException.
    ''' </summary>
    Private _textValue01 As String
    Private _realValue07 As Double
    Private _intValue19 As Integer
    Private _realValue08 As Double
    Private _textValue02 As String
    Private LoadFactor As Double
    Private _textValue03 As String
    Private _realValue10 As Double
    Private ActiveCount As Integer
    Private _textValue04, _textValue05 As String
    Private FixedFactorCount, TotalRows As Integer
    Private ModelChoice As Integer
    ''' <summary>
    ''' Short holds only -32768 to 32767. Under VB's default overflow checking, converting a larger
    ''' Integer or Double into this field throws OverflowException.
    ''' </summary>
    Private _shortValue01 As Short
    Private _textValue06 As String
    Private _realValue11 As Double
    Private _textValue07 As String
    Private _intValue24, _intValue25 As Integer
    Private _textValue08 As String
    Private _intValue26 As Integer
    Private _textValue09 As String
    Private _intValue27, _intValue28 As Integer
    Private _textValue10 As String
    Private _intValue29, LengthLimit As Integer
    Private _intValue31 As Integer
    Private _realValue12 As Double
    Private _intValue32, _intValue33, _intValue34, _intValue35 As Integer
    Private _realValue13 As Double
    Private _intValue36 As Integer
    Private InnerIndex As Integer
    Private CharIndex As Integer
    Private TextLength As Integer
    Private CurrentToken As String
    Private LastState, StateCount, StartFlag As Integer
    Private Multiplier As Double
    Private ColumnIndex As Integer
    Private RowIndex As Integer
    Private NextPivot, TargetIndex As Integer
    Private SourceRow As Integer
    Private PivotValue As Double
    Private PivotColumn As Integer
    Private PivotRow As Integer
    Private ValuePrecision As Integer
    Private MinimumLimit, ComplementRatio As Double
    Private _intValue51 As Integer
    Private LocalLoad, _numerator, _realValue20 As Double
    Private _columnIndex As Integer
    Private _intValue53 As Integer
    Private _intValue54 As Integer
    Private _intValue55 As Integer
    Private _intValue56 As Integer
    Private _intValue57 As Integer
    Private _realValue21, Deviation As Double
    Private _termLabel As String
    Private _caseIndex As Integer
    Private _caseLimit As Integer
    Private _realValue23, _offset, _halfOrder, _minIndex As Double
    Private _realValue27, _firstCoeff, _realValue29, _doubleTotal As Double
    Private _partnerIndex, _realValue32, _realValue33, _realValue34 As Double
    Private _baseValue As Double
    Private Suffix As String
    Private ColumnIndex3 As Integer
    Private ScratchValue As Double
    Private LayerIndexA, RowIndexA, ColumnRef, RowIndexB, RotationSign As Integer
    Private LastWeight, CurrentWeight As Double
    Private CurrentLabel As String
    Private CurrentCount, _intValue67, _intValue68, _intValue69, _intValue70 As Integer
    Private RawValue As Double
    Private _intValue71 As Integer
    Private _intValue72 As Integer
    Private MatchCount As Integer
    Private _intValue74 As Integer
    Private _intValue75 As Integer
    Private LayerIndexC As Integer
    Private LayerIndexD As Integer
    Private ColumnCounter As Integer
    Private Offset As Integer
    Private _intValue80, _intValue81 As Integer
    Private _intValue82 As Integer
    Private _intValue83 As Integer
    Private _intValue84 As Integer
    Private _colIndex As Integer
    Private _intValue86 As Integer
    Private _intValue87 As Integer
    Private _realValue40 As Double
    Private TargetState, StateCursor, CharCode, _blockLength As Integer
    Private _blockSize As Integer
    Private ObsCount, _caseIndex2, _firstCase, _activeCount, _intValue97 As Integer
    Private _intValue98 As Integer
    Private _errorMessage As String
    Private ScanRow, TokenCursor, MatrixSize As Integer
    Private _intValue102 As Integer
    Private PictureCount, _intValue104, _intValue105, _intValue106 As Integer
    Private _intValue107, _intValue108 As Integer
    Private _intValue109, _intValue110 As Integer
    Private _designLabel As String
    Private _intValue111 As Integer
    Private _intValue112 As Integer
    Private ErrorTerm As Integer
    Private ExtraFactor As Integer
    Private TermListOnly As Integer
    Private ModelString As String
    Private TitlesWritten As Integer
    Private ColCursor As Integer
    Private LastIndex, ValueLabelMode, VarNameMode As Integer
    Private Style As Reporting2.HeType
    Private _scatterPlotInput As Reporting2.ScatPlotInType
    ''' <summary>
    ''' An Object field can hold any value. Assigning a value type to it boxes that value.
    ''' </summary>
    Private _objectValue01 As Object
    Private _scatterPlots As LegendStructures.ScatterPlotType()
    ''' <summary>
    ''' A VB array bound is the upper index, not the count, so this array has two elements, at
    ''' indices 0 and 1. It is allocated when the instance is constructed.
    ''' </summary>
    Private _sectionLists(1) As Reporting2.SectionListType
    Private _valueEntries As Values.ValueType()
    Private _matrixPrint As MatrixPrintHelpers.MatPrintType
    Private _exportOption As ResultHolder.ResultSet
    Private Config As Factors.AnalysisOptions
    Private _levelLabels() As String
    Private _objectValue02 As Object
    ''' <summary>
    ''' Arrays declared without bounds stay Nothing until ReDim or an assignment gives them storage.
    ''' Indexing one before that throws NullReferenceException.
    ''' </summary>
    Private Row() As Object
    Private Sums() As Double
    Private _objectArray02() As Object
    Private _objectArray03() As Object
    Private _intArray01() As Integer
    Private _textArray02() As String
    Private _textArray03() As String
    Private _intArray02(), Modes() As Integer
    ''' <summary>
    ''' FactorTypes(11) is allocated with twelve elements, indices 0 to 11. PrimaryFactors, in the
    ''' same declaration, has no bounds and starts as Nothing.
    ''' </summary>
    Private PrimaryFactors(), FactorTypes(11) As Factors.FactorType
    ''' <summary>
    ''' The trailing underscore continues the declaration onto the next line. All eight names are
    ''' unsized Integer arrays.
    ''' </summary>
    Private FirstSeen(), ShiftedCounts(), Mapping(), _intArray07(), _
FixedFactors(), _intArray09(), Weights2(), LinkedIndices() As Integer
    ''' <summary>
    ''' Tensor has three dimensions and the other two have two. ReDim can change their bounds but
    ''' not their rank.
    ''' </summary>
    Private Tensor(,,), _realMatrix01(,), _realMatrix02(,) As Double
    Private _caseWeights() As Integer
    Private _cellProducts() As Integer
    Private _realArray02() As Double
    Private Transition(,) As Double
    Private ActiveFlags(), Selected() As Integer
    Private WorkMatrixA(,), WorkMatrixB(,) As Double
    Private Weights(), Deviations(), Totals() As Double
    Private _realMatrix06(,) As Double
    Private Accumulators(), Results() As Double
    Private _textArray04() As String
    Private TermNames(,) As String
    Private _intMatrix01(,) As Integer
    Private _minValues(), _maxValues() As Double
    Private _intArray16(), _intArray17(), TermDF(), Reach() As Integer
    Private _rowNotes() As String
    Private _realArray10() As Double
    Private _intArray20() As Integer
    Private _messages() As String
    Private _layoutOption As Reporting2.AxisInfo
    ''' <summary>
    ''' A bound of 17 gives eighteen elements, indices 0 to 17.
    ''' </summary>
    Private _rulers(17) As Reporting2.RulerType
    Private _scatterPlotBuilder As Reporting2.ScatPlotMakeType
    ''' <summary>
    ''' _textArray07 has four elements, indices 0 to 3. _textArray08 and _textArray09 each have one
    ''' element, index 0, and every element starts as Nothing.
    ''' </summary>
    Private _textArray07(3), _textArray08(0), _textArray09(0) As String
    Private _panelObjects() As Reporting2.PanelObjType
    Private Coefficients(), Targets() As Double
    Private _intArray21() As Integer
    ''' <summary>
    ''' All three are two-dimensional Double arrays without bounds, so each needs ReDim before use.
    ''' </summary>
    Private Distances(,), _matrixB(,), Matrix(,) As Double
    Private Outputs(), Magnitudes() As Double
    Private Flags() As Integer
    Private Workspace(,) As Double
    ''' <summary>
    ''' This reference field stays Nothing until it is assigned an instance, so member access before
    ''' that throws NullReferenceException.
    ''' </summary>
    Private _panel As ZENDEZO.PanelFrm
    Private _intValue121, _intValue122 As Integer
    Private _boxPlotInput As LegendDrawing.BoxPlotInStructure
    ''' <summary>
    ''' The final field is a plain Integer and starts at 0, like the other Integer fields.
    ''' </summary>
    Private _intValue123 As Integer
End Class
End Namespace
