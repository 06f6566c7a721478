' Declares the private state of a sealed class: numeric settings, text captions and format
' strings, Integer flags, and arrays for per-stage values and reporting structures. Every field
' starts at its type's default: zero for numbers, False for the Boolean, and Nothing for strings,
' Object fields and arrays. Any array must therefore be sized before its elements are read or
' written. Option Strict Off lets the Object-typed fields be used through late binding, and lets
' narrowing conversions between these numeric types happen implicitly.
Option Strict Off
Option Explicit On

Namespace ZENDEZO
Partial Public NotInheritable Class GSOnePropSM

Private _runningTotal As Double
Private PowerText As String
Private AlphaText As String
Private Alpha As Double
Private ReferenceText As String
''' <summary>
''' Arrays declared without bounds hold Nothing until they are sized with ReDim or assigned. Reading
''' an element or calling UBound on one before that throws an exception rather than returning an
''' empty result.
''' </summary>
Private InformationFractions() As Double
Private BoundaryValues() As Double
Private StageCount As Integer
Private Delta As Double
''' <summary>
''' This holds Integer values rather than Boolean ones, so whatever values it stores are not limited
''' to True and False.
''' </summary>
Private _crossingFlags() As Integer
Private ZBoundaries() As Double
Private CumulativeAlpha() As Double
Private ExpectedSampleSizes() As Double
Private Probabilities() As Double
''' <summary>
''' This is an Integer with no enumeration behind it, so nothing in its type restricts which values
''' it may hold.
''' </summary>
Private _displayMode As Integer
Private _breakParams As Reporting.Reporting2.BreakParmType
Private Factors() As Reporting.Factors.FactorType

'** from pagesummary
Private ResultGrid(,) As Object
Private RowCount As Integer
Private ColumnCount As Integer
Private TotalRows As Integer
Private BreakParameterList As Reporting.Reporting2.BreakParmType
Private FactorList() As Reporting.Factors.FactorType

''' <summary>
''' This is a separate Object grid from ResultGrid with the same two-dimensional rules: preserving
''' its contents while resizing works only along the second dimension.
''' </summary>
Private OutputGrid(,) As Object
Private OutputRowCount As Integer
Private LineCount As Integer
Private PrintWidth As Integer

'_____________________________________________________

Private LowerLimit As Double
Private UpperLimit As Double
Private _studyLabel As String
Private DecimalPlaces As Integer
Private FontSize As Integer
Private XAxisLabel As String
Private _numberFormat As String
Private FooterText As String

'*  From Group Sequentail

Private HeaderText As String
Private NoteText As String
Private _n1Format As String
Private _infoFormat As String
Private _propsActFormat As String
Private _displayFormat As String
Private SubtitleText As String
Private LegendText As String
Private _percentFormat As String
Private GridLabel As String
Private ColorName As String
Private LineStyle As String
Private MarkerStyle As String
Private SymbolCount As Integer
''' <summary>
''' This field is declared as a Reporting.Values type, so its default state is whatever an
''' uninitialised value of that type is.
''' </summary>
Private DefaultValue As Reporting.Values.ValueType
Private TickCount As Integer
Private TreatmentFactors() As Reporting.Factors.FactorType
''' <summary>
''' This form reference stays Nothing until it is assigned, so any member access through it must
''' follow that assignment.
''' </summary>
Private _hostPanel As PanelFrm
Private GroupSizes() As Integer
Private _subjects() As Reporting.GroupSequentialPlotSetup.GSSubjectType
Private _groupSequential As Reporting.GroupSequentialPlotSetup.GroupSequentialType
Private MeanSpec As Reporting.GroupSequentialModule.GSMeanType
Private CovariateFactors() As Reporting.Factors.FactorType
Private InputUnits As String
Private OutputUnits As String
Private _outputBuffer As Reporting.Reporting2.HeType
Private StandardDeviation As Double
Private MaxIterations As Integer
Private BoxPlotStructure As Reporting.LegendDrawing.BoxPlotInStructure
''' <summary>
''' An enum field starts at the underlying value 0, whether or not the enumeration names a member
''' with that value.
''' </summary>
Private InputMode As Enums._InputType
Private ColumnWidth As Integer
Private RowHeight As Integer
Private InterimLook As Integer
Private ColumnSpan As Integer
Private _lastLook As Integer
Private _currentStage As Integer
Private _lookIndex As Integer
Private _lookCount As Integer
Private _storedStage As Integer
Private Scale As Double
Private Precision As Integer
Private ThresholdValue As Reporting.Values.ValueType
Private FactorVarNo As Integer
Private SelectedLabel As String
Private _looks() As Reporting.GroupSequentialModule.LookType
Private OutcomeFactors() As Reporting.Factors.FactorType
Private ExpressionText As String
Private FormulaText As String
Private ErrorMessage As String
Private RepeatCount As Integer
Private _missingValue As Double
Private ItemCount As Integer
Private MinItems As Integer
Private MaxItems As Integer
Private SimulationCount As Integer
Private EndIndex As Integer
Private _panelObjects() As Reporting.Reporting2.PanelObjType
Private Selection As Integer
Private SearchText As String
Private ReplaceText As String
Private Offset As Double
Private CaptionText As String
Private DescriptionText As String
Private ColorIndex As Integer
Private PenWidth As Integer
Private FillIndex As Integer
Private _plotLabels() As String
Private Rulers() As Reporting.Reporting2.RulerType
Private _sectionFlag As Integer
Private _sectionList() As Reporting.Reporting2.SectionListType
Private SectionIndex As Integer
Private PageWidth As Integer
Private PageHeight As Integer
Private ZoomLevel As Integer
Private ViewX As Integer
Private ViewY As Integer
Private OffsetX As Integer
Private OffsetY As Integer
Private Rotation As Integer
Private Depth As Integer
Private Level As Integer
Private Row As Integer
Private Column As Integer
Private Count As Integer
Private Index As Integer
Private Height As Integer
Private Width As Integer
''' <summary>
''' These show/top/bottom switches are Integers, not Booleans. In a condition, any nonzero value
''' counts as True, so code that tests for a specific value such as 1 may behave differently from a
''' plain If test on the same field.
''' </summary>
Private _showHeader As Integer
Private _showStageLabels As Integer
Private _showBoundaries As Integer
Private _simulationFlag As Integer
Private _showPower As Integer
Private _showSampleSize As Integer
Private _showRejection As Integer
Private _showFutility As Integer
Private _showAlpha As Integer
Private _showTimes As Integer
Private Iterations As Integer
Private _topStageFlag As Integer
Private _topPanelFlag As Integer
Private _topBoundaryFlag As Integer
Private _topSampleFlag As Integer
Private _topRejectFlag As Integer
Private _topFutilityFlag As Integer
Private _topTimeFlag As Integer
Private _bottomStageFlag As Integer
Private _bottomPanelFlag As Integer
Private _bottomBoundaryFlag As Integer
Private _bottomSpendingFlag As Integer
Private _bottomPowerFlag As Integer
Private _bottomSampleFlag As Integer
''' <summary>
''' This Status field sits among the bottom-flag Integers but follows the same defaults: it is zero
''' until it is set.
''' </summary>
Private Status As Integer
Private _bottomRejectFlag As Integer
Private _bottomFutilityFlag As Integer
Private _bottomAlphaFlag As Integer
Private _bottomTimeFlag As Integer
Private ScatterPlots() As Reporting.LegendStructures.ScatterPlotType
Private ScatterLabel As String
Private LabelFormat As String
''' <summary>
''' Being an Object, this field can refer to anything, and member calls on it bind at run time. A
''' wrong member name therefore fails only when that line executes.
''' </summary>
Private ReferenceObject As Object
Private Weight As Double
Private Priority As Integer
Private Sequence As Integer

' New row labels in GS 7.0
Private LeftValue As Object
''' <summary>
''' These Object fields can hold boxed numbers or strings. Under Option Strict Off, comparisons and
''' arithmetic on them are resolved at run time from whatever they currently contain.
''' </summary>
Private RightValue As Object
Private MinValue As Object
Private MaxValue As Object
Private CurrentValue As Object
Private PreviousValue As Object
Private BaseValue As Object
Private ResultValue As Object
Private InitialValue As Object
Private TotalCount As Integer
Private LowerBound As Reporting.Values.ValueType
Private UpperBound As Reporting.Values.ValueType
Private ValueCount As Integer
Private DefaultVariable As Reporting.Values.ValueType
Private AlternateVariable As Reporting.Values.ValueType
Private HitCount As Integer
Private _variableLabelCount As Integer
Private FirstItem As Object
Private SecondItem As Object
Private ThirdItem As Object
Private FourthItem As Object
Private FifthItem As Object
Private SixthItem As Object
Private SeventhItem As Object
Private EighthItem As Object
Private NinthItem As Object
Private TenthItem As Object

' BIO6
Private TextOne As String
Private TextTwo As String
Private TextThree As String
Private TextFour As String
Private ObjectOne As Object
Private ObjectTwo As Object
Private ObjectThree As Object
Private ObjectFour As Object
Private ObjectFive As Object
Private ObjectSix As Object

' From SamplingIterations
Private NumberOne As Integer
Private NumberTwo As Integer
Private NumberThree As Integer
Private NumberFour As Integer
Private NumberFive As Integer
Private NumberSix As Integer
Private NumberSeven As Integer
Private NumberEight As Integer
Private NumberNine As Integer
Private NumberTen As Integer
Private NumberEleven As Integer
Private NumberTwelve As Integer
Private NumberThirteen As Integer

''' <summary>
''' These paired arrays of labels, values and names are independent fields, and nothing in their
''' declarations keeps their lengths equal to each other.
''' </summary>
Private LabelArrayOne() As String
Private LabelArrayTwo() As String
Private ValueOne As Double
Private ValuesOne() As Double
Private ValueTwo As Double
Private ValuesTwo() As Double
Private NamesOne() As String
Private NamesTwo() As String
Private ContextObject As Object
Private ContextIndex As Integer

' Stat type - for the box plots
Private _printLabel As String
Private ResponseFactors() As Reporting.Factors.FactorType

'********** Vars to make the code easier to port from RENLEVO *************

Private RandomSeed As Double

''' <summary>
''' Starts False with every new instance of the class, independently of RandomSeed, which itself
''' starts at 0.
''' </summary>
Private SeedWasGenerated As Boolean      'used by GSOutput

End Class
End Namespace
