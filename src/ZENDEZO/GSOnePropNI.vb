' Holds the private instance state of GSOnePropNI: numbers, strings, arrays, structures from the
' Reporting namespaces, and loosely typed Object slots. No field has an initializer and none is
' Shared, so every new instance starts with each field at its default and keeps its own copy. The
' class is NotInheritable and the fields are Private, so only code inside GSOnePropNI can read or
' set them. Because nothing here assigns a value, any field read before it is set yields that
' default.
Namespace ZENDEZO
Partial Public NotInheritable Class GSOnePropNI

	''' <summary>
	''' Every field here is a private instance field with no initializer, so each starts at its
	''' type's default: 0 for numbers, False for Boolean, and Nothing for strings, objects and
	''' arrays.
	''' </summary>
	Private _accumulator As Double
	''' <summary>
	''' TitleText and every other String field start as Nothing rather than an empty string, so
	''' calling a member such as Length or Trim on one before it is set throws
	''' NullReferenceException.
	''' </summary>
	Private TitleText As String
	Private Footnote As String
	''' <summary>
	''' Double fields such as NullProportion start at 0.0, which is an ordinary number, so the field
	''' alone cannot show whether it was never set or was set to zero.
	''' </summary>
	Private NullProportion As Double
	Private Label As String
	''' <summary>
	''' Arrays stay Nothing until they are assigned, so reading Length or an element before then
	''' throws NullReferenceException.
	''' </summary>
	Private SampleSizes As Double()
	Private Boundaries As Double()
	''' <summary>
	''' StageCount and _stageCount are separate fields, so setting one leaves the other unchanged.
	''' </summary>
	Private StageCount As Integer
	Private Power As Double
	''' <summary>
	''' Once an Integer or Double array such as StageFlags is created with a size, each element
	''' starts at 0, but the array field itself stays Nothing until that happens.
	''' </summary>
	Private StageFlags As Integer()
	Private ZScores As Double()
	Private InformationFractions As Double()
	Private SpendingValues As Double()
	Private FutilityBounds As Double()
	Private _compactOutput As Integer
	Private BreakParms As Reporting.Reporting2.BreakParmType
	''' <summary>
	''' Parentheses after a field name declare an array just as parentheses after the type do, so
	''' Factors is a one-dimensional FactorType array in the same way SampleSizes is a Double array.
	''' </summary>
	Private Factors() As Reporting.Factors.FactorType
	''' <summary>
	''' This is a two-dimensional Object array, so numeric cells are boxed and need a conversion
	''' when they are read back.
	''' </summary>
	Private GridData(,) As Object
	Private BreakParmLength As Integer
	Private ColumnCount As Integer
	Private PageCount As Integer
	''' <summary>
	''' SecondBreakParameters, SecondFactors and SecondGridData have the same types as BreakParms,
	''' Factors and GridData but are separate fields, so assigning one set leaves the other
	''' unchanged.
	''' </summary>
	Private SecondBreakParameters As Reporting.Reporting2.BreakParmType
	Private SecondFactors() As Reporting.Factors.FactorType
	Private SecondGridData(,) As Object
	Private Iterations As Integer
	Private DecimalPlaces As Integer
	Private Precision As Integer
	Private LowerLimit As Double
	Private UpperLimit As Double
	Private _title As String
	Private FontSize As Integer
	Private LineWidth As Integer
	Private YAxisTitle As String
	Private _numberFormat As String
	Private ReportHeader As String
	Private ReportFooter As String
	Private SummaryText As String
	Private _n1Format As String
	Private _maxValueFormat As String
	Private _propsActFormat As String
	Private _accumulatorFormat As String
	Private ColorName As String
	Private LegendText As String
	Private _percentFormat As String
	Private CaptionText As String
	Private SubtitleText As String
	Private HelpUrl As String
	Private HelpTopic As String
	Private ColumnIndex As Integer
	''' <summary>
	''' This ValueType is Reporting.Values.ValueType, not System.ValueType.
	''' </summary>
	Private DefaultValue As Reporting.Values.ValueType
	Private ItemCount As Integer
	Private TreatmentFactors() As Reporting.Factors.FactorType
	''' <summary>
	''' _panelForm is Nothing until a PanelFrm is assigned to it, so any member access through it
	''' before then throws NullReferenceException.
	''' </summary>
	Private _panelForm As PanelFrm
	Private Indices As Integer()
	Private _subjects() As Reporting.GroupSequentialPlotSetup.GSSubjectType
	Private GroupSequential As Reporting.GroupSequentialPlotSetup.GroupSequentialType
	Private _meanType As Reporting.GroupSequentialModule.GSMeanType
	Private CovariateFactors() As Reporting.Factors.FactorType
	Private ResultText As String
	Private ErrorText As String
	Private Output As Reporting.Reporting2.HeType
	Private Tolerance As Double
	Private Repetitions As Integer
	Private BoxPlotSettings As Reporting.LegendDrawing.BoxPlotInStructure
	Private InputKind As Enums._InputType
	Private MinValue As Integer
	Private MaxValue As Integer
	Private SectionCount As Integer
	Private CurrentStage As Integer
	Private Height As Integer
	Private _stageCount As Integer
	Private Offset As Integer
	Private Scale As Double
	Private TickCount As Integer
	''' <summary>
	''' ComparisonValue, LowerValue, UpperValue, MidValue and ReferenceValue share DefaultValue's
	''' type, so any of them can be assigned to another without conversion.
	''' </summary>
	Private ComparisonValue As Reporting.Values.ValueType
	Private FactorVarNo As Integer
	Private FileName As String
	Private _looks() As Reporting.GroupSequentialModule.LookType
	Private ResponseFactors() As Reporting.Factors.FactorType
	Private ModelName As String
	Private OutcomeName As String
	Private GroupName As String
	Private Code As Integer
	Private _missingValue As Double
	''' <summary>
	''' The brackets are needed because Option is a Visual Basic keyword, and they are not part of
	''' the name.
	''' </summary>
	Private [Option] As Integer
	Private ExportMode As Integer
	Private SortOrder As Integer
	Private SimulationCount As Integer
	Private Total As Integer
	Private _panelObjects() As Reporting.Reporting2.PanelObjType
	''' <summary>
	''' _rowCells is a one-dimensional Object array, unlike the two-dimensional GridData, so it
	''' takes a single subscript, and number values in its cells are boxed in the same way.
	''' </summary>
	Private _rowCells As Object()
	Private Version As Integer
	Private LastModified As String
	Private Language As String
	Private Ratio As Double
	Private Heading As String
	Private Subheading As String
	Private ItemWidth As Integer
	Private ItemHeight As Integer
	Private Spacing As Integer
	Private PageLabels As String()
	Private Rulers() As Reporting.Reporting2.RulerType
	Private LabelIndex As Integer
	Private SectionLists() As Reporting.Reporting2.SectionListType
	Private SectionCount2 As Integer
	Private LeftPadding As Integer
	Private RightPadding As Integer
	Private TopPadding As Integer
	Private BottomPadding As Integer
	Private Dpi As Integer
	Private PageWidth As Integer
	Private PageHeight As Integer
	Private Orientation As Integer
	Private Columns As Integer
	Private Rows As Integer
	Private Gap As Integer
	Private Gutter As Integer
	Private Thickness As Integer
	Private Intensity As Integer
	Private Resolution As Integer
	Private Rotation As Integer
	Private Angle As Integer
	Private ShowBreakPlot As Integer
	Private ShowSectionA As Integer
	Private SimulationFlag As Integer
	Private ShowSectionC As Integer
	Private ShowSectionD As Integer
	Private ShowSectionE As Integer
	Private ShowSectionF As Integer
	Private ShowSectionG As Integer
	Private ShowSectionH As Integer
	Private Bucket As Integer
	Private TopTitleOptionA As Integer
	Private TopTitleWithPanels As Integer
	Private TopTitleOptionB As Integer
	Private TopTitleOptionC As Integer
	Private TopTitleOptionD As Integer
	Private TopTitleOptionE As Integer
	Private TopTitleOptionF As Integer
	Private RepeatOptionA As Integer
	Private RepeatWithPanels As Integer
	Private RepeatOptionB As Integer
	Private RepeatOptionC As Integer
	Private RepeatOptionD As Integer
	Private RepeatOptionE As Integer
	Private Slot As Integer
	Private RepeatOptionF As Integer
	Private RepeatOptionG As Integer
	Private RepeatOptionH As Integer
	Private RepeatOptionI As Integer
	Private ScatterPlots() As Reporting.LegendStructures.ScatterPlotType
	Private ScatterTitle As String
	Private ScatterNote As String
	''' <summary>
	''' Payload and the other Object fields accept any value; a value type stored in one is boxed,
	''' so reading an Integer 5 back as a number needs CInt or another conversion.
	''' </summary>
	Private Payload As Object
	Private Estimate As Double
	Private Iteration As Integer
	Private Attempts As Integer
	Private Marker As Object
	Private Context As Object
	Private Sink As Object
	Private Source As Object
	Private Target As Object
	Private Owner As Object
	Private Cache As Object
	Private Buffer As Object
	Private Snapshot As Object
	Private Revision As Integer
	Private LowerValue As Reporting.Values.ValueType
	Private UpperValue As Reporting.Values.ValueType
	Private Tally As Integer
	Private MidValue As Reporting.Values.ValueType
	Private ReferenceValue As Reporting.Values.ValueType
	Private Seconds As Integer
	Private _variableLabels As Integer
	Private Lock As Object
	Private Tag As Object
	Private Token As Object
	Private State As Object
	Private Data As Object
	Private Report As Object
	Private Result As Object
	''' <summary>
	''' The brackets escape the Error keyword here in the same way.
	''' </summary>
	Private [Error] As Object
	Private Config As Object
	Private Settings As Object
	Private Comment As String
	Private Summary As String
	Private Remark As String
	Private Footer As String
	Private Header As Object
	Private Body As Object
	Private Legend As Object
	Private Axis As Object
	Private Grid As Object
	Private Panel As Object
	Private BaseWidth As Integer
	Private BaseHeight As Integer
	Private TotalRows As Integer
	Private TotalColumns As Integer
	Private LineCount As Integer
	Private ItemsPerRow As Integer
	Private GroupCount As Integer
	Private CellWidth As Integer
	Private CellHeight As Integer
	Private CellSpan As Integer
	Private RowSpan As Integer
	Private ColumnSpan As Integer
	Private LabelCount As Integer
	Private Titles As String()
	Private Notes As String()
	Private Rate As Double
	Private Rates As Double()
	''' <summary>
	''' Offset2 is a Double while Offset is an Integer, so moving a value from Offset2 to Offset
	''' needs a narrowing conversion that rounds half to even: 2.5 becomes 2 and 3.5 becomes 4.
	''' </summary>
	Private Offset2 As Double
	Private Offsets As Double()
	Private Keys As String()
	Private Names As String()
	Private Pointer As Object
	Private Position As Integer
	Private BreakLine1bText As String
	Private ExtraFactors() As Reporting.Factors.FactorType
	''' <summary>
	''' RandomSeed starts at 0.0 and SeedWasGenerated at False, and nothing ties the two fields
	''' together, so setting one leaves the other unchanged.
	''' </summary>
	Private RandomSeed As Double
	Private SeedWasGenerated As Boolean

End Class
End Namespace
