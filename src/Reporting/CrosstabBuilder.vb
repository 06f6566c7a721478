' Declares the per-instance state of CrosstabBuilder as private fields only: integer counters,
' cursors and offsets, object grids, label arrays and settings structures. No methods are declared
' here. Because the class is Partial, these fields are shared with every other part of the class,
' and NotInheritable means no derived type can extend it.
Namespace Reporting
Partial Friend NotInheritable Class CrosstabBuilder

    'Private Declarations
    Private RowCount As Integer
    ''' <summary>
    ''' VB array bounds are upper indexes, so this holds three entries at indexes 0 to 2, each
    ''' starting at its type's default value.
    ''' </summary>
    Private BreakParams(2) As Reporting2.BreakParmType
    Private ActiveFactor As Integer
    ''' <summary>
    ''' Nine elements at indexes 0 to 8; any loop over these factors must stop at 8 or it raises
    ''' IndexOutOfRangeException.
    ''' </summary>
    Private Factors(8) As Factors.FactorType
    ''' <summary>
    ''' Declared without bounds, so this array is Nothing until a ReDim or an assignment gives it
    ''' storage; reading its Length before then throws NullReferenceException.
    ''' </summary>
    Private Weights() As Double
    ''' <summary>
    ''' Two-dimensional and unsized, so it is Nothing until dimensioned; a later ReDim Preserve may
    ''' change only its last dimension.
    ''' </summary>
    Private CellValues(,) As Object
    ''' <summary>
    ''' Starts at 0, like every Integer field here that has no initializer.
    ''' </summary>
    Private BreakCount As Integer
    Private FactorIndexes() As Integer
    Private RawTable(,) As Object
    Private RowOffset As Integer
    Private ColumnOffset As Integer
    ''' <summary>
    ''' Typed As Object with no initializer, so it starts as Nothing rather than zero or an empty
    ''' string.
    ''' </summary>
    Private DefaultValue As Object
    Private PageIndex As Integer
    Private RowFactors() As Factors.FactorType
    Private LevelCodes(,) As Integer
    Private HeaderGrid(,) As Object
    Private DataVars() As Reporting2.ConfigItem
    Private LevelCount As Integer
    Private ColumnFactors() As Factors.FactorType
    Private LevelLimit As Integer
    Private FactorPos As Integer
    ''' <summary>
    ''' Three slots at indexes 0 to 2, the same bound as BreakParams.
    ''' </summary>
    Private LevelFactors(2) As Factors.FactorType
    Private RowLevel As Integer
    Private ColumnLevel As Integer
    Private CellColumn As Integer
    Private StartRow As Integer
    Private ExtraCount As Integer
    Private FirstHasMissing As Integer
    Private OutputGrid(,) As Object
    Private RowsTotal As Integer
    Private ColumnsTotal As Integer
    Private CellsTotal As Integer
    Private RowValues() As Object
    Private RowLabels() As String
    Private RowHeaderCount As Integer
    Private ColumnHeaderCount As Integer
    Private FormatStrings() As String
    Private StepSize As Integer
    Private LabelFirst As String
    Private LabelSecond As String
    Private CellLabels() As Object
    Private ParentPanel As ZENDEZO.PanelFrm
    Private ItemCounter As Integer
    Private NotesText As String
    Private HeaderInfo As Reporting2.HeType
    Private RowIndex As Integer
    Private ColumnIndex As Integer
    Private RowPosition As Integer
    Private CellPosition As Integer
    Private VarIndex As Integer
    Private BoxPlotData As LegendDrawing.BoxPlotInStructure
    Private LoopLimit As Integer
    Private ColumnCursor As Integer
    Private OutputRow As Integer
    Private VariableValues() As Object
    Private ExportGrid(,) As Object
    Private ExportColumn As Integer
    Private ExportCapacity As Integer
    Private ResultGrid(,) As Object
    Private ResultWidth As Integer
    ''' <summary>
    ''' Bounds (0, 0, 0) make a three-dimensional array with exactly one element, so it must be
    ''' redimensioned before any index above 0 is used.
    ''' </summary>
    Private CellStore(0, 0, 0) As Constants.ChartStyle
    Private CurrentRow As Integer
    Private VarLabel As String
    Private SelectedFactors() As Factors.FactorType
    Private HasEmptyCorner As Integer
    Private HasEmptyHeader As Integer
    Private SummaryValues() As Object
    Private CalcContext As Constants.PageSetupType
    Private MatPrintSettings As MatrixPrintHelpers.MatPrintType
    Private MatPrintExtra As MatrixPrintHelpers.MatPrintExtraType
    Private FactorIndex As Integer
    Private ExtraRowCount As Integer
    Private ResultCellCount As Integer
    Private BreakOffset As Integer
    Private MarginSize As Integer
    Private FactorCount As Integer
    Private ColumnCountOut As Integer
    ''' <summary>
    ''' Three Object slots at indexes 0 to 2, each Nothing when the instance is created.
    ''' </summary>
    Private MissingValues(2) As Object
    Private HeaderRowCount As Integer
    Private TableRows As Integer
    Private TableColumns As Integer
    Private OutRows As Integer
    Private OutColumns As Integer
    Private LevelsTotal As Integer
    Private GridCount As Integer
    Private PanelObjects() As Reporting2.PanelObjType
    Private ModeFlag As Integer
    Private RowCursor As Integer
    Private MissingCount As Integer
    Private BaseIndex As Integer
    Private TotalCount As Integer
    Private CellStride As Integer
    Private Spacing As Integer
    Private OffsetFlag As Integer
    Private StatusCode As Integer
    Private PrevBase As Integer
    Private HasSecondMissing As Integer
    Private FormatNames() As String
    Private Rulers() As Reporting2.RulerType
    Private BlockOffset As Integer
    Private BlockCount As Integer
    ''' <summary>
    ''' Two elements, at indexes 0 and 1.
    ''' </summary>
    Private Sections(1) As Reporting2.SectionListType
    ''' <summary>
    ''' The only Boolean field here, and it starts True instead of the default False, so a new
    ''' instance reads True until code clears it.
    ''' </summary>
    Private NeedsRefresh As Boolean = True
    Private MissingFlag As Integer
    Private SkipCount As Integer
    Private PlotTitle As String
    Private ScatterSettings As Reporting2.ScatPlotMakeType
    Private StartCol As Integer
    Private StartRowOut As Integer
    Private CaptionsFirst() As String
    Private CaptionsSecond() As String
    Private CaptionsThird() As String
    Private DimensionCount As Integer
    Private ClassIndex As Integer
    Private TypeCode As Short
    Private ProcedureType As Integer
    Private Totals() As Double
    Private Averages() As Double
    Private Parameters() As Object
    Private FactorLevels() As Integer
    Private ComputeInfo As Reporting2.AxisInfo
    Private LevelCursor As Integer
    Private MaxRow As Integer
    Private MaxColumn As Integer
    Private ModelInfo As CrossTabHelpers.LayoutOptions
    Private ModelFlag As Integer
    Private ValueSettings As Values.ValueType
    ''' <summary>
    ''' New String(3) {} creates four elements at indexes 0 to 3, each Nothing rather than an empty
    ''' string.
    ''' </summary>
    Private ReportLines() As String = New String(3) {}
    Private ScratchObject As Object
    Private RowLabelText As String
    Private CurrentCell As Object
    Private CellLabel As String

End Class
End Namespace
