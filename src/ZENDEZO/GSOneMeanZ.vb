' Declares the private per-instance state of a sealed partial class: design inputs and results,
' report text and format strings, page and chart layout numbers, many Integer option flags, and
' many untyped Object slots. This part holds only field declarations, with no initializers and no
' methods, so every field starts at its type's default.
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class GSOneMeanZ

#Region " Class-Level Declarations "
   ''' <summary>
   ''' Each instance carries its own design state in these fields. Until assigned, Double and
   ''' Integer fields hold 0, String fields hold Nothing rather than an empty string, and Object
   ''' fields hold Nothing. Because the class is Partial, these Private fields are visible to every
   ''' part of the class but to no other type.
   ''' </summary>
   Private ReferenceValue As Double
   Private ProcedureTitle As String
   Private SpendingFunctionName As String
   Private Power As Double
   Private Notes As String
   ''' <summary>
   ''' Every array field declared without a size, like this one, starts as Nothing rather than as an
   ''' empty array. Reading Length or indexing it before assignment throws a NullReferenceException,
   ''' so check for Nothing first.
   ''' </summary>
   Private InformationTimes As Double()
   ''' <summary>
   ''' This array is separate from InformationTimes and NumberOfLooks, and nothing here ties their
   ''' lengths together. Code that walks them with one index must check that the lengths agree
   ''' first.
   ''' </summary>
   Private ZBoundaries As Double()
   Private NumberOfLooks As Integer
   Private StandardDeviation As Double
   ''' <summary>
   ''' A declared Integer array is not tied to an enum, so any Integer can be stored here.
   ''' </summary>
   Private ZTypes As Integer()
   Private CumulativeAlphaSpent As Double()
   Private LowerBounds As Double()
   Private UpperBounds As Double()
   Private ProbabilityValues As Double()
   ''' <summary>
   ''' The value 0 is indistinguishable from an explicit setting of 0, because 0 is also what a new
   ''' instance holds.
   ''' </summary>
   Private _printMode As Integer
   ''' <summary>
   ''' Whether this starts as Nothing or as a value with zeroed members depends on whether
   ''' BreakParmType is a class or a structure.
   ''' </summary>
   Private _breakParameters As Reporting2.BreakParmType
   ''' <summary>
   ''' This and the other FactorType array fields are independent. Assigning one to another copies
   ''' only the array reference, so both fields would then share and modify the same elements.
   ''' </summary>
   Private FactorLevels As Factors.FactorType()
   ''' <summary>
   ''' This grid is two-dimensional and typed Object, so numbers stored in it are boxed and must be
   ''' converted when read back. Its bounds are fixed when it is created and do not follow later
   ''' changes to other fields.
   ''' </summary>
   Private ReportGrid As Object(,)
   Private RowCount As Integer
   Private ColumnCount As Integer
   Private DecimalPlaces As Integer
   Private Delta As Double
   Private ExpectedMean As Double
   Private _designName As String
   Private MaxIterations As Integer
   Private MinimumSampleSize As Integer
   Private ResultText As String
   Private _diffFormat As String
   Private ConclusionText As String
   Private Sig1KFormat As String
   Private FootnoteText As String
   Private N1Format As String
   Private MaxValFormat As String
   Private PropsActFormat As String
   Private ReferenceFormat As String
   Private LabelTwo As String
   Private CaptionText As String
   Private _percentFormat As String
   Private DescriptionText As String
   Private ReferenceText As String
   Private OutputFileName As String
   Private SourceFileName As String
   ''' <summary>
   ''' This holds a reference to a panel rather than a copy, so changes made through either
   ''' reference are seen by both.
   ''' </summary>
   Private ParentPanel As PanelFrm
   Private SelectedIndices As Integer()
   Private Subjects As GroupSequentialPlotSetup.GSSubjectType()
   Private Design As GroupSequentialPlotSetup.GroupSequentialType
   Private MeanType As GroupSequentialModule.GSMeanType
   Private GroupFactors As Factors.FactorType()
   Private DataSetName As String
   Private VariableName As String
   Private _report As Reporting2.HeType
   Private ObservedMean As Double
   Private SampleSizeTotal As Integer
   Private PlotStructure As LegendDrawing.BoxPlotInStructure
   ''' <summary>
   ''' If this type is an enum, a new instance holds the member whose value is 0, or an unnamed 0 if
   ''' no member has that value.
   ''' </summary>
   Private InputMode As Enums._InputType
   Private MaxRows As Integer
   Private MaxColumns As Integer
   Private _finalStep As Integer
   Private _currentStage As Integer
   Private StartColumn As Integer
   Private _groupCount As Integer
   ''' <summary>
   ''' Starting at 0 means an unassigned selection silently refers to the first row of a zero-based
   ''' array instead of failing.
   ''' </summary>
   Private SelectedRow As Integer
   Private CriticalValue As Double
   Private SelectedColumn As Integer
   ''' <summary>
   ''' Values.ValueType here is a type from the Values namespace, not System.ValueType, and the same
   ''' holds for the range fields below.
   ''' </summary>
   Private ValueSettings As Values.ValueType
   Private FactorVarNo As Integer
   Private FilterExpression As String
   Private _looks As GroupSequentialModule.LookType()
   Private CovariateFactors As Factors.FactorType()
   Private ExportFormat As String
   Private ImagePath As String
   Private TemplateName As String
   Private ChartWidth As Integer
   Private SentinelValue As Double
   Private TickCount As Integer
   Private GridLineCount As Integer
   Private SeriesCount As Integer
   Private SimulationCount As Integer
   Private FontSize As Integer
   Private _panelObjects As Reporting2.PanelObjType()
   ''' <summary>
   ''' Unlike ReportGrid, this array is one-dimensional, so the two cannot be indexed the same way.
   ''' </summary>
   Private _cells As Object()
   Private DataRowIndex As Integer
   Private ColorScheme As String
   Private FontFamily As String
   Private LineWidth As Double
   Private MarkerSize As Integer
   Private ReportWidth As Integer
   Private ReportHeight As Integer
   ''' <summary>
   ''' Creating this array with a size fills every element with Nothing, not with empty strings.
   ''' </summary>
   Private _pageNames As String()
   Private Rulers As Reporting2.RulerType()
   Private _sectionCount As Integer
   Private _sectionLists As Reporting2.SectionListType()
   ''' <summary>
   ''' Like SelectedRow, a default of 0 is a valid first index, so it cannot signal "no section
   ''' chosen."
   ''' </summary>
   Private SectionIndex As Integer
   Private PageWidth As Integer
   Private PageHeight As Integer
   Private MarginLeft As Integer
   Private MarginRight As Integer
   Private MarginTop As Integer
   Private MarginBottom As Integer
   Private ZoomPercent As Integer
   ''' <summary>
   ''' Nothing in the declaration limits this to a range such as 0 to 359.
   ''' </summary>
   Private RotationAngle As Integer
   Private ColumnSpacing As Integer
   Private RowSpacing As Integer
   Private CellPadding As Integer
   Private BorderWidth As Integer
   Private HeaderRowCount As Integer
   Private FooterRowCount As Integer
   Private TotalPages As Integer
   Private CurrentPage As Integer
   Private PrintCopies As Integer
   ''' <summary>
   ''' The flags from here on are Integers rather than Booleans. Converting any nonzero value to
   ''' Boolean gives True, so values other than 0 and 1 still read as set.
   ''' </summary>
   Private _hasOptionOne As Integer
   Private _hasOptionTwo As Integer
   Private _simulationFlag As Integer
   Private _hasOptionFour As Integer
   Private _hasOptionFive As Integer
   Private _hasOptionSix As Integer
   Private _hasOptionSeven As Integer
   Private _hasOptionEight As Integer
   Private _hasOptionNine As Integer
   Private HistoryLimit As Integer
   Private _hasTitleOptionOne As Integer
   Private _hasTitleOptionTwo As Integer
   Private _hasTitleOptionThree As Integer
   Private _hasTitleOptionFour As Integer
   Private _hasTitleOptionFive As Integer
   Private _hasTitleOptionSix As Integer
   Private _hasTitleOptionSeven As Integer
   Private _hasLoopOptionOne As Integer
   Private _hasLoopOptionTwo As Integer
   Private _hasLoopOptionThree As Integer
   Private _hasLoopOptionFour As Integer
   Private _hasLoopOptionFive As Integer
   Private _hasLoopOptionSix As Integer
   Private DelayMilliseconds As Integer
   Private _hasLoopOptionSeven As Integer
   Private _hasLoopOptionEight As Integer
   Private _hasLoopOptionNine As Integer
   Private _hasLoopOptionTen As Integer
   Private ScatterPlots As LegendStructures.ScatterPlotType()
   Private StatusMessage As String
   Private WarningMessage As String
   ''' <summary>
   ''' Storing a structure in an Object field stores a boxed copy, so later changes to the original
   ''' value are not seen through this field.
   ''' </summary>
   Private CustomData As Object
   Private TargetEffect As Double
   Private ResultIndex As Integer
   Private ItemIndex As Integer
   Private CachedResult As Object
   Private CachedStatistic As Object
   Private PreviousState As Object
   Private NextState As Object
   Private SavedState As Object
   Private TemporaryValue As Object
   Private ScratchValue As Object
   Private LinkedObject As Object
   Private ReferenceObject As Object
   Private BaseIndex As Integer
   Private MinimumValue As Values.ValueType
   Private MaximumValue As Values.ValueType
   Private DefaultIndex As Integer
   Private StartValue As Values.ValueType
   Private EndValue As Values.ValueType
   Private StepCount As Integer
   ''' <summary>
   ''' Despite the plural name, this is a single Integer, not an array.
   ''' </summary>
   Private VariableLabels As Integer
   Private OriginalObject As Object
   Private CurrentObject As Object
   Private EditObject As Object
   Private DisplayObject As Object
   Private OverlayObject As Object
   Private BaseObject As Object
   Private ParentObject As Object
   Private ChildObject As Object
   Private SiblingObject As Object
   Private PendingObject As Object
   Private SeriesLabel As String
   Private AxisTitle As String
   Private LegendTitle As String
   Private TooltipText As String
   Private ExtraData As Object
   Private AuxiliaryData As Object
   Private MetaData As Object
   Private Annotation As Object
   Private Marker As Object
   Private Highlight As Object
   Private ColorIndex As Integer
   Private ShadeIndex As Integer
   Private ItemCount As Integer
   Private GroupCount As Integer
   Private PointCount As Integer
   Private LineCount As Integer
   Private BarCount As Integer
   Private SliceCount As Integer
   Private ColumnLimit As Integer
   Private RowLimit As Integer
   Private OffsetX As Integer
   Private OffsetY As Integer
   Private Padding As Integer
   Private LabelsRow As String()
   Private LabelsColumn As String()
   Private Weight As Double
   ''' <summary>
   ''' Coefficients and Residuals are separate arrays, and nothing here sizes one from the other.
   ''' </summary>
   Private Coefficients As Double()
   Private Intercept As Double
   Private Residuals As Double()
   Private KeyNames As String()
   Private ValueNames As String()
   Private ScratchBuffer As Object
   Private RevisionNumber As Integer
   Private _lineOneBText As String
   Private DerivedFactors As Factors.FactorType()
   ''' <summary>
   ''' Because RandomSeed starts at 0, its value alone cannot tell an unset seed from one set to
   ''' zero. SeedWasGenerated is a separate Boolean that can carry that distinction.
   ''' </summary>
   Private RandomSeed As Double
   ''' <summary>
   ''' This flag starts as False for every new instance.
   ''' </summary>
   Private SeedWasGenerated As Boolean
#End Region

End Class
End Namespace
