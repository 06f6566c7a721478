' Holds the private per-instance working state of a class that is Friend, so it is visible only
' inside its assembly, and NotInheritable, so no type can derive from it. Every member here is a
' field with no initializer except one, so each starts at its type's default value when an
' instance is created.
Namespace Reporting
Partial Friend NotInheritable Class CoxAnalysis

   Private ScoreVariance As Double
   Private LowerCi As Double
   Private UpperCi As Double
   Private LastEnteredTerm As Integer
   Private BestTermIndex As Integer
   Private Dataset As CoxModels.AnalysisData
   Private StepCount As Integer
   Private CurrentCensor As Integer
   Private ChiSquareStat As Double
   Private PValueScore As Double
   Private ObservationCount As Integer
   ''' <summary>
   ''' Declared without bounds, this array is Nothing until a ReDim or an assignment sizes it. The
   ''' same holds for every other array field here, so each must be allocated before any element is
   ''' read or written, or a NullReferenceException is thrown.
   ''' </summary>
   Private MeanCovariates() As Double
   Private CovariateSums() As Double
   Private ZSquared As Double
   ''' <summary>
   ''' Like every String field here, this starts as Nothing until assigned, so calling an instance
   ''' member such as Length on it before then throws.
   ''' </summary>
   Private CensorText As String
   Private FactorList() As Factors.FactorType
   Private DecimalPlaces As Integer
   Private ReportRow As Integer
   Private FormatStrings() As String
   Private MissingCount As Integer
   Private ColumnCount As Integer
   Private DfCount As Double
   Private InnerLoopIndex As Integer
   Private SortIndex As Integer
   Private ExpB As Double
   Private ExpLowerBound As Double
   Private ExpUpperBound As Double
   Private Panel As ZENDEZO.PanelFrm
   Private FactorTerms() As Factors.FactorType
   Private TermCount As Integer
   Private TermIndexes() As Integer
   Private Alpha As Double
   Private CategoryInfo As LogLinearModels.MLCatType
   Private ReportHeader As Reporting2.HeType
   Private PageNumber As Integer
   Private VarCount As Integer
   Private CovariateIndex As Integer
   Private ScatterInput As Reporting2.ScatPlotInType
   Private ScatterOutput As Reporting2.ScatPlotInType
   Private OuterTerm As Integer
   Private StepIndex As Integer
   Private CurrentVar As Integer
   Private ClassLevel As Integer
   Private ActiveXCount As Integer
   Private LevelCount As Integer
   Private RowIndex As Integer
   Private SubjectIndex As Integer
   Private LogThreshold As Double
   Private PreviousDiff As Double
   Private EmittedRows As Integer
   Private BestLogLike As Double
   Private TermsInModel As Integer
   Private TargetVarNo As Integer
   Private TargetTermIndex As Integer
   Private ModelLabel As String
   Private MaxVarCount As Integer
   Private DetailCapacity As Integer
   Private SumCapacity As Integer
   Private OutputName As String
   Private MissingFlag As Integer
   Private CurrentModel As CoxModels.CoxModelType
   Private TrialModel As CoxModels.CoxModelType
   Private BestModel As CoxModels.CoxModelType
   Private UsableRows As Integer
   Private StepNumber As Integer
   Private SearchDepth As Integer
   Private MinTermCount As Integer
   Private TimeCount As Integer
   ''' <summary>
   ''' The explicit zero matches the default an Integer field gets anyway, so removing the
   ''' initializer would not change the starting value.
   ''' </summary>
   Private LevelsOfVar As Integer = 0
   Private OutputRow As Integer
   Private RecordCount As Integer
   Private NumberOfColumns As Integer
   Private PanelObjects() As Reporting2.PanelObjType
   Private Records() As CoxModels.CoxRegDataType
   ''' <summary>
   ''' The elements are typed Object, so value types stored here are boxed and need a conversion or
   ''' late binding when read back. This also applies to the other Object arrays in this class.
   ''' </summary>
   Private ReportCells() As Object
   Private ParamValues() As Object
   Private RowValues() As Object
   Private InnerTerm As Integer
   Private PoissonDetails() As AnalysisModels.PoisSSDetType
   Private DetailIndex As Integer
   Private ExpDiffRatio As Double
   Private PoissonSums() As AnalysisModels.PoisSSSumType
   Private ImprovementRatio As Double
   Private ScratchVector() As Double
   Private ScratchCount As Integer
   Private FormatHeaders() As String
   Private ColumnTitles() As String
   Private FormErrorText As String
   Private MessageTexts() As String
   Private RulerIndex As Integer
   Private RulerTable() As Reporting2.RulerType
   Private AdjustedBaseline As Double
   Private PlotColumn As Integer
   Private StdErr As Double
   Private PageWidth As Integer
   Private SectionList() As Reporting2.SectionListType
   Private ScatterPlots() As LegendStructures.ScatterPlotType
   Private ReportTitle As String
   Private BreakLevel As Integer
   Private SearchEnabled As Integer
   Private RetryFlag As Integer
   Private LastRemovedVar As Integer
   Private CurrentWeight As Double
   Private TableStyle As Reporting2.AxisInfo
   Private ModelCompletionText As String
   Private ConvergenceCode As Integer
   Private FactorSpec() As Factors.FactorType
   Private FormatWidth As Integer
   ''' <summary>
   ''' Qualified by Values, this refers to a type in that namespace rather than System.ValueType.
   ''' </summary>
   Private VariableValues() As Values.ValueType
   Private NoteText As String
   Private CutPoint As Double
   Private DisplayLabels() As String
   Private ColumnNames() As String
   Private ColumnValues() As Object
   Private VarIndexMap() As Integer
   Private StatusText As String
   Private DataValues() As Object
   Private FactorDefs() As Factors.FactorType
   Private OutputValues() As Object
   Private ErrorText As String
   ''' <summary>
   ''' Double fields such as this one start at 0.0, so reading one before it is assigned yields zero
   ''' instead of raising an error.
   ''' </summary>
   Private StandardizedBeta As Double

End Class
End Namespace
