' Holds the private per-instance state of a reporting model as fields only: group means and
' counts, sample-size and power settings, chart, page, axis and legend layout values, and arrays
' of factor, observation, plot and table inputs. Each field declared with Dim in a class body is
' private, so only members of this class read or write these values. At construction, every scalar
' takes its language default (zero or False), and every unsized array, string and object reference
' is Nothing. The arrays declared with a fixed bound are the only ones allocated when an instance
' is created.
Namespace Reporting
Partial Friend NotInheritable Class DiagnosticAccuracyModel

      ''' <summary>
      ''' Double fields start at 0.0, so a mean that is read before it is assigned reads as zero,
      ''' not as a missing value.
      ''' </summary>
      Dim MeanFirstGroup As Double
      Dim MeanSecondGroup As Double
      Dim FirstGroupCount As Integer
      Dim SecondGroupCount As Integer
      ''' <summary>
      ''' Integer counts start at 0, so a loop that runs from 0 to a count minus one runs no times
      ''' until the count is set.
      ''' </summary>
      Dim SampleCount As Integer
      Dim StandardDeviation As Double
      Dim IterationCount As Integer
      Dim RepeatCount As Integer
      Dim RandomSeed As Integer
      ''' <summary>
      ''' This is Nothing until an array is assigned to it, so indexing it before then throws
      ''' NullReferenceException rather than returning zero.
      ''' </summary>
      Dim IndexList As Integer()
      Dim CoefficientOne As Double
      Dim CoefficientTwo As Double
      Dim ThresholdValue As Double
      Dim ProjectTitle As String
      ''' <summary>
      ''' The grid is two-dimensional with Object elements, so each cell can hold a boxed number, a
      ''' string or Nothing; it has no cells until ReDim or an assignment gives it bounds.
      ''' </summary>
      Dim ResultGrid As Object(,)
      Dim ColumnCount As Integer
      Dim RowCount As Integer
      Dim FactorKinds As Factors.FactorType()
      Dim FactorLevelCount As Integer
      Dim XAxisLabel As String
      Dim YAxisLabel As String
      Dim ChartTitle As String
      Dim OutputPath As String
      Dim InputPath As String
      Dim ReportName As String
      Dim NoteText As String
      Dim PageWidth As Integer
      Dim PageHeight As Integer
      Dim MarginWidth As Double
      Dim LineCount As Integer
      Dim SelectedItem As Object
      Dim StartIndex As Integer
      Dim EndIndex As Integer
      Dim StepSize As Integer
      Dim CurrentFile As String
      ''' <summary>
      ''' The Global qualifier makes the type name resolve from the root namespace, so a ZENDEZO
      ''' name declared inside Reporting cannot capture it; the reference is Nothing until set.
      ''' </summary>
      Dim OwnerPanel As Global.ZENDEZO.PanelFrm
      Dim SecondaryFactorKinds As Factors.FactorType()
      Dim ResponseCount As Integer
      Dim _itemIndex As Integer
      Dim FormatString As String
      Dim ColumnWidths As Integer()
      Dim ColumnHeaders As String()
      Dim ModelIndex As Integer
      Dim RateValue As Double
      Dim CategoryKind As LogLinearModels.MLCatType
      Dim HeKindSetting As Reporting2.HeType
      Dim PlotOptionOne As Integer
      Dim PlotOptionTwo As Integer
      Dim PlotOptionThree As Integer
      Dim PlotOptionFour As Integer
      Dim PlotOptionFive As Integer
      Dim PlotOptionSix As Integer
      Dim PlotOptionSeven As Integer
      Dim PlotOptionEight As Integer
      Dim PlotOptionNine As Integer
      Dim PrimaryScatterInput As Reporting2.ScatPlotInType
      Dim SecondaryScatterInput As Reporting2.ScatPlotInType
      Dim GridRowOne As Integer
      Dim GridRowTwo As Integer
      Dim GridRowThree As Integer
      Dim GridRowFour As Integer
      Dim GridRowFive As Integer
      Dim GridRowSix As Integer
      Dim GridRowSeven As Integer
      Dim GridRowEight As Integer
      Dim GridRowNine As Integer
      Dim GridRowTen As Integer
      Dim GridRowEleven As Integer
      Dim GridRowTwelve As Integer
      Dim GridRowThirteen As Integer
      Dim GridRowFourteen As Integer
      Dim GridRowFifteen As Integer
      Dim GridRowSixteen As Integer
      Dim GridRowSeventeen As Integer
      Dim GridRowEighteen As Integer
      Dim GridRowNineteen As Integer
      Dim WeightOne As Double
      Dim CountOne As Integer
      Dim CountTwo As Integer
      Dim CountThree As Integer
      Dim WeightTwo As Double
      Dim WeightThree As Double
      Dim TargetIndex As Integer
      Dim PrimaryCurve As CoxModels.RegressionOutput
      Dim SecondaryCurve As CoxModels.RegressionOutput
      Dim ScaleOne As Integer
      Dim ScaleTwo As Integer
      Dim ScaleThree As Integer
      Dim LowerBounds As Double()
      Dim UpperBounds As Double()
      Dim SubModelIndex As Integer
      Dim _subModel As RegressionMatrices.MLSubModelType
      Dim SecondarySubModel As RegressionMatrices.MLSubModelType
      Dim TertiarySubModel As RegressionMatrices.MLSubModelType
      Dim MatrixPrintKind As MatrixPrintHelpers.MatPrintType
      Dim PrecisionDigits As Integer
      Dim ConfidenceLevel As Double
      Dim PowerTarget As Integer
      Dim EffectSize As Double
      Dim MinSampleSize As Integer
      Dim MaxSampleSize As Integer
      Dim SampleStep As Integer
      Dim PanelRowCount As Integer
      Dim PanelColumnCount As Integer
      Dim PanelIndex As Integer
      Dim SectionIndex As Integer
      Dim SectionCount As Integer
      Dim RulerCount As Integer
      Dim RulerIndex As Integer
      Dim PanelObjects As Reporting2.PanelObjType()
      Dim ObservationTypes As AnalysisModels.MLObsType()
      Dim ObservationTypesAlt As AnalysisModels.MLObsType()
      ''' <summary>
      ''' These Object arrays are unallocated, so a ReDim is needed before any element is stored in
      ''' them.
      ''' </summary>
      Dim _rowValues As Object()
      Dim ObjectListTwo As Object()
      Dim ObjectListThree As Object()
      Dim ObjectListFour As Object()
      Dim ObjectListFive As Object()
      Dim DetectionCount As Integer
      Dim DetectionRate As Double
      Dim DetectionSpecs As AnalysisModels.PoisSSDetType()
      Dim SumRate As Double
      Dim SumValues As Double()
      Dim SumSpecs As AnalysisModels.PoisSSSumType()
      Dim ScoreSettings As TslsDefinitions.ContingencyTable
      Dim LowerLimit As Double
      Dim UpperLimit As Double
      Dim ProbabilityValues As Double()
      Dim ValueCount As Integer
      Dim ScaleFactor As Double
      Dim TableIndex As Integer
      Dim RowLabels As String()
      Dim RowCounts As Integer()
      Dim HeaderText As String
      Dim HeaderLabels As String()
      ''' <summary>
      ''' In Visual Basic the number in a declaration is the upper bound, so this allocates 18
      ''' slots, indexed 0 through 17, when the instance is created.
      ''' </summary>
      Dim RulerKinds(17) As Reporting2.RulerType
      Dim RulerOffset As Integer
      Dim RulerPositions As Integer()
      Dim LegendPosition As Integer
      Dim LegendWidth As Integer
      Dim LegendScale As Double
      Dim LegendColumns As Integer
      ''' <summary>
      ''' The bound of 1 gives two slots, indexed 0 and 1, and these are allocated at construction.
      ''' </summary>
      Dim SectionLists(1) As Reporting2.SectionListType
      Dim SectionRowCount As Integer
      Dim SectionColumnCount As Integer
      Dim TableRows As ChartParameterTypes.GroupStatistics()
      Dim TableScale As Double
      Dim TableRowCount As Integer
      Dim TableColumnCount As Integer
      Dim MeanShift As Double
      Dim VarianceValue As Double
      Dim VarianceList As Double()
      Dim CountList As Integer()
      Dim CountOffset As Integer
      Dim CountLimit As Integer
      ''' <summary>
      ''' A Short holds -32768 to 32767, and with integer overflow checks on, which is the Visual
      ''' Basic default, storing a larger result raises OverflowException.
      ''' </summary>
      Dim ShortFlags As Short
      Dim ExponentValue As Double
      Dim ExponentList As Double()
      Dim ExponentCount As Integer
      Dim ParameterList As Object()
      Dim ParameterCount As Integer
      ''' <summary>
      ''' The array has three dimensions, and ReDim Preserve can change only the last one, so
      ''' growing either of the first two dimensions discards the stored values.
      ''' </summary>
      Dim CubeValues As Double(,,)
      Dim CubeWeights As Double()
      Dim AxisRangeSetting As Reporting2.AxisInfo
      Dim AxisIndex As Integer
      Dim AxisLabelX As String
      Dim AxisLabelY As String
      Dim AxisLabelZ As String
      Dim AxisScale As Double
      Dim AxisTickCount As Integer
      Dim AxisGridCount As Integer
      Dim AxisNote As String
      Dim ValueKindCount As Integer
      Dim ValueKinds As Values.ValueType()
      Dim FactorKindsAlt As Factors.FactorType()
      ''' <summary>
      ''' Each of the six label arrays has two slots, 0 and 1, that are allocated at construction
      ''' and hold Nothing until they are filled.
      ''' </summary>
      Dim OptionLabelsOne(1) As String
      Dim OptionLabelsTwo(1) As String
      Dim OptionLabelsThree(1) As String
      Dim OptionLabelsFour(1) As String
      Dim OptionLabelsFive(1) As String
      Dim OptionLabelsSix(1) As String
      Dim LowRate As Double
      Dim HighRate As Double
      Dim ObjectListSix As Object()
      Dim SummaryText As String
      Dim ObjectListSeven As Object()
      Dim ProportionValue As Double
      Dim ProportionCount As Integer
      Dim ProportionOffset As Double
      Dim FactorKindsThird As Factors.FactorType()
      Dim MeanTotal As Double
      Dim VarianceTotal As Double
      Dim DeviationTotal As Double
      Dim ObjectListEight As Object()
      Dim LabelText As String
      Dim LabelList As String()
      Dim LabelIndex As Integer
      Dim FactorKindsFourth As Factors.FactorType()
      Dim ExposureValue As Double
      Dim ExposureCount As Integer
      Dim ExposureRate As Double
      ''' <summary>
      ''' A Boolean starts False, so this flag stays off until code in the class sets it.
      ''' </summary>
      Dim IsEnabled As Boolean

End Class
End Namespace
