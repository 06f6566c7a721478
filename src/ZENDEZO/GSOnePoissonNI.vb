' Holds the private instance state of GSOnePoissonNI and does nothing else: numeric arrays,
' reporting structures from the Reporting namespace, labels, format strings, integer counters and
' untyped Object slots, all under one region. No field has an initializer, so each starts at its
' type's default (Nothing for arrays, strings and Object, 0 for numbers, False for Boolean) until
' some code of the class assigns it.
Imports RENLEVO.General
Imports Microsoft.VisualBasic.ControlChars

Namespace ZENDEZO
Partial Public NotInheritable Class GSOnePoissonNI

#Region " Class Variables "
   ''' <summary>
   ''' These four Double arrays start as Nothing, so indexing one before it is assigned or ReDim'd
   ''' throws a NullReferenceException. The declarations do not tie their lengths to each other or
   ''' to StageCount.
   ''' </summary>
   Private Probabilities As Double()
   Private Weights As Double()
   Private Variances As Double()
   Private Means As Double()
   ''' <summary>
   ''' An Integer array, likewise Nothing until allocated.
   ''' </summary>
   Private _crossingFlags As Integer()
   Private Margin As Double
   Private StageCount As Integer
   ''' <summary>
   ''' Boundaries and SampleSizes are separate arrays. Any code that pairs them by index has to keep
   ''' their lengths in step itself, because nothing here enforces it.
   ''' </summary>
   Private Boundaries As Double()
   Private SampleSizes As Double()
   ''' <summary>
   ''' Starts as Nothing rather than an empty string, so a check for no message should use
   ''' String.IsNullOrEmpty and not a comparison with "".
   ''' </summary>
   Private ErrorMessage As String
   Private Power As Double
   Private XAxisLabel As String
   Private TitleText As String
   ''' <summary>
   ''' A Double that starts at 0.0, so any running total kept in it begins from zero unless it is
   ''' reset elsewhere.
   ''' </summary>
   Private CumulativeSpent As Double
   Private DetailLevel As Integer
   Private _breakParams As Reporting.Reporting2.BreakParmType
   Private Factors As Reporting.Factors.FactorType()
   ''' <summary>
   ''' A two-dimensional Object array. RowCount and ColumnCount are independent integers, not read
   ''' from the array's bounds, so they can disagree with GetUpperBound if one side is changed
   ''' without the other.
   ''' </summary>
   Private TableData As Object(,)
   Private RowCount As Integer
   Private ColumnCount As Integer
   Private SelectedIndex As Integer
   ''' <summary>
   ''' Same type as _breakParams but a distinct field. Assigning one does not update the other.
   ''' </summary>
   Private CurrentBreakParameter As Reporting.Reporting2.BreakParmType
   Private CurrentFactors As Reporting.Factors.FactorType()
   Private CurrentTableData As Object(,)
   ''' <summary>
   ''' Boolean, so it starts as False. RandomSeed starts at 0.0 alongside it.
   ''' </summary>
   Private SeedWasGenerated As Boolean
   Private RandomSeed As Double
   Private ExtraFactorList As Reporting.Factors.FactorType()
   Private _line1bText As String
   Private ExtraIndex As Integer
   Private ExtraObject As Object
   Private SecondLabels As String()
   Private FirstLabels As String()
   Private SecondScales As Double()
   Private SecondScale As Double
   Private FirstScales As Double()
   Private FirstScale As Double
   Private SecondNames As String()
   Private FirstNames As String()
   Private ThirteenthCount As Integer
   Private TwelfthCount As Integer
   Private EleventhCount As Integer
   Private TenthCount As Integer
   Private NinthCount As Integer
   Private EighthCount As Integer
   Private SeventhCount As Integer
   Private SixthCount As Integer
   Private FifthCount As Integer
   Private FourthCount As Integer
   Private ThirdCount As Integer
   Private SecondCount As Integer
   Private FirstCount As Integer
   ''' <summary>
   ''' Object-typed slots are late-bound, so member access on them is resolved at run time and a
   ''' wrong type fails only then.
   ''' </summary>
   Private SixthValue As Object
   Private FifthValue As Object
   Private FourthValue As Object
   Private ThirdValue As Object
   Private SecondValue As Object
   Private FirstValue As Object
   Private FourthText As String
   Private ThirdText As String
   Private SecondText As String
   Private FirstText As String
   Private TenthObject As Object
   Private NinthObject As Object
   Private EighthObject As Object
   Private SeventhObject As Object
   Private SixthObject As Object
   Private FifthObject As Object
   Private FourthObject As Object
   Private ThirdObject As Object
   Private SecondObject As Object
   Private FirstObject As Object
   Private _variableLabelCode As Integer
   Private OrderIndex As Integer
   Private EndValue As Reporting.Values.ValueType
   Private StartValue As Reporting.Values.ValueType
   Private Direction As Integer
   Private UpperValue As Reporting.Values.ValueType
   Private LowerValue As Reporting.Values.ValueType
   Private ResultTypeCode As Integer
   Private OptionObject As Object
   Private TargetObject As Object
   Private SourceObject As Object
   Private TagObject As Object
   Private OutputObject As Object
   Private InputObject As Object
   Private ResultObject As Object
   Private CachedObject As Object
   Private StateObject As Object
   Private Status As Integer
   Private Sign As Integer
   Private Threshold As Double
   Private DefaultValue As Object
   Private SeriesLabel As String
   Private SeriesName As String
   Private ScatterPlotTypes As Reporting.LegendStructures.ScatterPlotType()
   ''' <summary>
   ''' QuartileIndex sits among the _bodyCount fields. Declaration order has no effect on these
   ''' separate Integer fields.
   ''' </summary>
   Private _bodyCountJ As Integer
   Private _bodyCountI As Integer
   Private _bodyCountH As Integer
   Private _bodyCountG As Integer
   Private QuartileIndex As Integer
   Private _bodyCountF As Integer
   Private _bodyCountE As Integer
   Private _bodyCountD As Integer
   Private _bodyCountC As Integer
   Private _bodyCountB As Integer
   Private _bodyCountA As Integer
   Private _topCountG As Integer
   Private _topCountF As Integer
   Private _topCountE As Integer
   Private _topCountD As Integer
   Private _topCountC As Integer
   Private _topCountB As Integer
   Private _topCountA As Integer
   Private StageIndex As Integer
   Private _emitBoundaryH As Integer
   Private _emitBoundaryG As Integer
   Private _emitBoundaryF As Integer
   Private _emitBoundaryE As Integer
   Private _emitBoundaryD As Integer
   Private _emitBoundaryC As Integer
   Private _simulationFlag As Integer
   Private TextCount As Integer
   Private _emitStartFlag As Integer
   Private RowIndex As Integer
   Private ColumnIndex As Integer
   Private PlotCount As Integer
   Private ScatterCount As Integer
   Private MedianCount As Integer
   Private QuartileCount As Integer
   Private WhiskerCount As Integer
   Private OutlierCount As Integer
   Private BoxCount As Integer
   Private BarCount As Integer
   Private MarkerCount As Integer
   Private ShapeCount As Integer
   Private ZIndex As Integer
   Private YIndex As Integer
   Private XIndex As Integer
   Private PanelCount As Integer
   Private TickCount As Integer
   Private PointCount As Integer
   Private SimulationCount As Integer
   Private LineWidth As Integer
   ''' <summary>
   ''' VB identifiers are case-insensitive, so only the leading underscore keeps SectionCount apart
   ''' from _sectionCount. Removing the underscore in a rename would cause a duplicate-declaration
   ''' error.
   ''' </summary>
   Private SectionCount As Integer
   Private HeightCount As Integer
   Private _panelObjects As Reporting.Reporting2.PanelObjType()
   Private _rowBuffer As Object()
   Private ExtraCount As Integer
   Private FirstLabel As String
   Private SecondLabel As String
   Private Spacing As Double
   Private AxisTitle As String
   Private AxisFormat As String
   Private LeftMargin As Integer
   Private RightMargin As Integer
   Private TopMargin As Integer
   Private _labelTexts As String()
   Private Rulers As Reporting.Reporting2.RulerType()
   Private _sectionCount As Integer
   Private _sectionLists As Reporting.Reporting2.SectionListType()
   Private BottomMargin As Integer
   Private WidthCount As Integer
   Private ExtraFactors As Reporting.Factors.FactorType()
   ''' <summary>
   ''' A form reference that stays Nothing until it is assigned. Any use before that throws.
   ''' </summary>
   Private _panelForm As PanelFrm
   Private GroupIndices As Integer()
   Private _subjects As Reporting.GroupSequentialPlotSetup.GSSubjectType()
   Private _groupSequential As Reporting.GroupSequentialPlotSetup.GroupSequentialType
   Private _groupMean As Reporting.GroupSequentialModule.GSMeanType
   Private GroupFactors As Reporting.Factors.FactorType()
   Private GroupLabel As String
   Private GroupName As String
   Private _report As Reporting.Reporting2.HeType
   Private Offset As Double
   Private LineCount As Integer
   Private BoxPlotStructure As Reporting.LegendDrawing.BoxPlotInStructure
   ''' <summary>
   ''' An enum field defaults to the value 0 even if the enum declares no member with that value.
   ''' </summary>
   Private InputType As Enums._InputType
   Private FirstIndex As Integer
   ''' <summary>
   ''' LastIndex and _lastIndex are two fields that differ only by the underscore, since names
   ''' ignore case. Each holds its own value.
   ''' </summary>
   Private LastIndex As Integer
   Private _lastIndex As Integer
   Private _stageNumber As Integer
   Private PeriodCount As Integer
   Private _lookCount As Integer
   Private ItemCount As Integer
   Private Increment As Double
   Private Index As Integer
   Private MinimumValue As Reporting.Values.ValueType
   Private FactorVarNo As Integer
   Private DataLabel As String
   Private _looks As Reporting.GroupSequentialModule.LookType()
   Private ReportFactors As Reporting.Factors.FactorType()
   Private FileName As String
   Private SheetName As String
   Private ColorName As String
   Private TypeCode As Integer
   ''' <summary>
   ''' Starts at 0.0 until it is set, so no code should rely on it holding a distinct marker value
   ''' before assignment.
   ''' </summary>
   Private _missingValue As Double
   Private ValueCount As Integer
   Private ParameterValue As Reporting.Values.ValueType
   Private Repeat As Integer
   Private Tolerance As Double
   Private Counter As Integer
   Private Ratio As Double
   Private Iteration As Integer
   Private _studyName As String
   Private Precision As Integer
   Private Decimals As Integer
   Private Subtitle As String
   Private _percentFormat As String
   Private _n1Format As String
   ''' <summary>
   ''' NumberFormat and _numberFormat are separate String fields, kept apart only by the underscore.
   ''' Both start as Nothing.
   ''' </summary>
   Private NumberFormat As String
   Private YAxisLabel As String
   Private FormatString As String
   Private UnitLabel As String
   Private ValueFormat As String
   Private Caption As String
   Private _propsActFormat As String
   Private _numberFormat As String
   Private Legend As String
   Private ImportName As String
   Private ReportFooter As String
   Private ExportName As String
   ''' <summary>
   ''' The remaining title and name strings also start as Nothing, so concatenating them yields no
   ''' text for them and calling a method on them throws.
   ''' </summary>
   Private ReportTitle As String
#End Region

End Class
End Namespace
