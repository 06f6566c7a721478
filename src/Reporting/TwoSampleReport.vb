' Declares the private state of a sealed, assembly-visible report class that compares two samples.
' The state covers input grids and factor lists, display switches, format strings, cut-offs,
' labels, and result records for a two-mean t test, an equal-variance check, a MannWhitneytype
' result and one normality result per sample. Methods of the class fill these fields; until then
' each holds its type default: zero for numbers, Nothing for strings, objects and arrays declared
' without bounds. With Option Strict Off, the Object-typed fields such as DataGrid and OutputRow
' allow late binding and implicit narrowing conversions.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic

Namespace Reporting
Partial Friend NotInheritable Class TwoSampleReport

   Private Alpha As Double
   Private AlphaCaption As String
   Private ProbeValue As Double
   Private EqualVarianceTitle As String
   Private TailType As Integer
   Private BreakParams As Reporting2.BreakParmType
   ''' <summary>
   ''' Factors, FactorsCopy and FactorsBackup are separate array variables, but assigning one to
   ''' another copies only the array reference, so both names then share one array until a new array
   ''' is created.
   ''' </summary>
   Private Factors() As Global.Reporting.Factors.FactorType
   ''' <summary>
   ''' Cells are Object, so one grid can mix numbers and text; reading a cell into a Double converts
   ''' implicitly and throws at run time if the cell holds non-numeric text.
   ''' </summary>
   Private DataGrid(,) As Object
   Private RowStatus As Integer
   Private GroupOneCode As Integer
   Private GroupTwoCode As Integer
   Private Significance As Double
   Private CriticalValue As Double
   Private DefaultPrefix As String
   Private PooledFlag As Integer
   Private FieldWidth As Integer
   Private NotesLine As String
   Private NumberFormat As String
   Private ZeroFormat As String
   Private DecimalFormat As String
   Private ProbFormat As String
   Private ExtraFormat As String
   Private LabelOne As String
   Private LabelTwo As String
   Private ReportPanel As ZENDEZO.PanelFrm
   Private FactorsCopy() As Global.Reporting.Factors.FactorType
   Private ReportObject As Reporting2.HeType
   Private HypothesisValue As Double
   Private UpperCutoff As Double
   Private LowerCutoff As Double
   Private BoxPlotData As LegendDrawing.BoxPlotInStructure
   Private InputKind As ZENDEZO.Enums._InputType
   Private Weight As Double
   Private MeanLabel As String
   Private StdDevLabel As String
   Private SeLabel As String
   Private TestLabel As String
   Private EqualVarianceResult As GroupSequentialModule.EqualVarianceType
   Private SampleOne As GroupSequentialModule.MeanType
   Private SampleTwo As GroupSequentialModule.MeanType
   Private MaxRows As Integer
   Private GroupCount As Integer
   ''' <summary>
   ''' Arrays declared without bounds stay Nothing until a ReDim, so calling UBound or reading
   ''' Length on them before then throws.
   ''' </summary>
   Private SampleOneRanks() As Double
   Private SampleTwoRanks() As Double
   Private MannWhitneyResult As GroupSequentialModule.MannWhitneytype
   Private GroupSizes() As Integer
   Private NormTestOne As NormalityTests.NormTestType
   Private NormTestTwo As NormalityTests.NormTestType
   ''' <summary>
   ''' The Show switches are Integer rather than Boolean; an If can test them directly, and any
   ''' nonzero value counts as True.
   ''' </summary>
   Private ShowAlpha As Integer
   Private ShowMean As Integer
   Private ShowCount As Integer
   Private ObservationCount As Integer
   Private ShowPlot As Integer
   Private PanelObjects() As Reporting2.PanelObjType
   Private OutputRow() As Object
   Private MaxValue As Double
   Private MinValue As Double
   Private CutoffCritical As Double
   Private GroupLabelOne As String
   Private GroupLabelTwo As String
   ''' <summary>
   ''' LoopIndex, RowIndex, StartRow and EndRow are fields rather than locals, so every method of
   ''' the instance shares them and they keep their last value between calls; a loop that calls
   ''' another method using LoopIndex will see its counter changed.
   ''' </summary>
   Private LoopIndex As Integer
   Private Statistic As Double
   Private RowIndex As Integer
   Private StartRow As Integer
   Private EndRow As Integer
   Private Messages() As String
   Private ReportCode As Integer
   Private ReportSection As Integer
   ''' <summary>
   ''' Unlike the other arrays, Rulers is allocated with the instance and has 24 elements, indexes 0
   ''' through 23. RulerCount is tracked separately and is not tied to that length.
   ''' </summary>
   Private Rulers(23) As Reporting2.RulerType
   Private RulerCount As Integer
   Private Sections() As Reporting2.SectionListType
   Private ShowCiDifference As Integer
   Private ShowBoxPlot As Integer
   Private ShowDescriptives As Integer
   Private ShowEqualVariance As Integer
   Private ShowTTest As Integer
   Private ShowNormCheck As Integer
   Private ShowMannWhitney As Integer
   Private ShowTies As Integer
   Private ShowNormOne As Integer
   Private ShowNormTwo As Integer
   Private ShowWmf2 As Integer
   Private ShowUnequal As Integer
   Private SumOne As Double
   Private SumTwo As Double
   Private RanksOne() As Double
   Private RanksTwo() As Double
   Private ValueOne As Double
   Private ValueTwo As Double
   Private ProbOne As Double
   Private ProbTwo As Double
   Private ExtraItems() As PlotStructures.AlphaResult
   Private ResultTitle As String
   Private TitleSuffix As String
   Private TTestResult As GroupSequentialModule.Ttest2TwoMeansType
   Private TestObject As Object
   Private Tolerance As Double
   Private CurrentVarIndex As Integer
   Private CurrentGroup As Integer
   Private _selectedItem As Object
   Private _clipboardItem As Object
   Private _activeCell As Object
   Private _hoverItem As Object
   Private _dragSource As Object
   Private _dropTarget As Object
   Private _undoState As Object
   Private _redoState As Object
   Private _lookupTable As Object
   Private FlagValue As Integer
   Private ActiveVariable As Values.ValueType
   Private SavedVariable As Values.ValueType
   Private VarCount As Integer
   Private ReferenceVariable As Values.ValueType
   Private ChosenVariable As Values.ValueType
   Private SecondCount As Integer
   Private VariableLabelCode As Integer
   Private _headerCell As Object
   Private _footerCell As Object
   Private _titleCell As Object
   Private _legendItem As Object
   Private _toolbarItem As Object
   Private _menuItem As Object
   Private _contextMenu As Object
   Private _statusItem As Object
   Private _tooltipItem As Object
   Private _dialogResult As Object
   Private GroupOneName As String
   Private GroupTwoName As String
   Private GroupThreeName As String
   Private GroupFourName As String
   Private _previewBitmap As Object
   Private _printerSettings As Object
   Private _pageLayout As Object
   Private _theme As Object
   Private _userPreferences As Object
   Private _recentFiles As Object
   Private _pluginHost As Object
   ''' <summary>
   ''' ScratchInt1 and ScratchInt2 live at instance level, so a value left by one method is still
   ''' there for the next.
   ''' </summary>
   Private ScratchInt1 As Integer
   Private _heightPixels As Integer
   Private _dpi As Integer
   Private _leftPadding As Integer
   Private _rightPadding As Integer
   Private _topPadding As Integer
   Private _bottomPadding As Integer
   Private _labelRotation As Integer
   Private _tickCount As Integer
   Private _gridLines As Integer
   Private _minorTickCount As Integer
   Private _columnWidth As Integer
   Private _rowHeight As Integer

   Private LabelsOne() As String
   Private LabelsTwo() As String
   Private ValuesOne() As Double
   ''' <summary>
   ''' Visual Basic names ignore case, but the underscore makes _pooledValue and _criticalValue
   ''' distinct from PooledFlag and CriticalValue; they are separate storage.
   ''' </summary>
   Private _pooledValue As Double
   Private _sampleB() As Double
   Private ValuesTwo() As Double
   Private _criticalValue As Double
   Private _weights() As Double
   Private _categoryLabels() As String
   Private _groupTwoLabels() As String
   ''' <summary>
   ''' CompareMatrix is two-dimensional and needs a ReDim with two bounds; ReDim Preserve can change
   ''' only its last dimension.
   ''' </summary>
   Private CompareMatrix(,) As Double
   Private CellValue As Object
   Private ScratchInt2 As Integer
   Private VarTitle As String
   Private FactorsBackup() As Global.Reporting.Factors.FactorType
End Class
End Namespace
