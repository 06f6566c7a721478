' Holds the private, per-instance state of ModelFitter2 as a block of fields: counters and indices
' as Integer, scalar quantities as Double, text as String, and vectors and matrices as Double
' arrays. Because the fields are declared at class level, any member of the class can read or
' change them. A value written during one call stays there for the next call on the same instance.
' Fields with no initializer start at the language defaults: 0 for Integer and Double, and Nothing
' for String, Object and arrays declared without bounds.
Namespace Reporting

Partial Friend NotInheritable Class ModelFitter2

#Region " Class level declarations "

  Private PackedLength As Integer
  Private PivotRatio As Double
  Private SavedBeta As Double
  Private Labels As String()
  Private TermTotal As Integer
  Private Rank As Integer
  Private Fit As RegressionModule.CFitType
  Private ResultRow As Object
  Private LabelText As String
  Private ResidualPower As Double
  Private ClampedCount As Integer
  ''' <summary>
  ''' CovMatrix is two-dimensional and stays Nothing until a member assigns or ReDims it, so
  ''' indexing it before then raises a NullReferenceException.
  ''' </summary>
  Private CovMatrix As Double(,)
  Private OutputSummary As String
  Private TermText As String

  Private OutputMode As Integer
  Private ExtraFlag As Integer
  Private YExpression As String
  ''' <summary>
  ''' Step is a reserved word in Visual Basic, used in For loops, so the field name must be written
  ''' in brackets here and wherever it is referenced.
  ''' </summary>
  Private [Step] As Double
  Private ResidualDf As Double
  Private StartBeta As Double()
  Private FuncData As RegressionModule.FuncDataType()
  Private ActiveTerm As Integer
  Private ErrorMessage As String
  Private ModelCount As Integer
  Private Panel As ZENDEZO.PanelFrm
  ''' <summary>
  ''' Visual Basic array bounds are upper indices, so TermNames(18) holds 19 strings, indices 0
  ''' through 18, allocated with each instance and each Nothing until set.
  ''' </summary>
  Private TermNames(18) As String
  Private DirDeriv As Double
  Private PivotIndex As Integer
  Private HeStatus As Reporting2.HeType
  Private TermIndex As Integer
  Private StepStart As Integer
  Private LambdaScale As Double
  Private ColumnCount As Integer
  Private LineCount As Integer
  Private IterCount As Integer
  Private RowIndex As Integer
  Private PairIndex As Integer
  Private SecondIndex As Integer
  Private ReverseIndex As Integer
  Private StepCount As Integer
  Private DisplayFlag As Integer
  Private DigitCount As Integer
  Private IterationNumber As Integer
  Private ParamIndex As Integer
  Private PrevParamIndex As Integer
  Private DerivIndex As Integer
  ''' <summary>
  ''' PrevGradient, like the other Double() fields without bounds, must be sized with ReDim or
  ''' assigned before use, and its length is whatever that step chooses.
  ''' </summary>
  Private PrevGradient As Double()
  Private InnerIndex As Integer
  Private PrevIndex As Integer
  Private PairIndexGrad As Integer
  Private ColumnIndex As Integer
  Private ObsIndex As Integer
  Private TriIndex As Integer
  Private DiagIndex As Integer
  Private LambdaDamping As Double
  Private LambdaGrow As Double
  Private LambdaShrink As Double
  Private MinLambda As Double
  Private ActiveCount As Integer
  Private UsedCount As Integer
  Private LogDenom As Double
  Private LogNumer As Double
  Private UpperBound As Double()
  Private GridIndex As Integer
  Private PlotIndex As Integer
  Private MaxIterations As Integer
  Private ReportLine As String
  Private RegSumSquares As Double
  Private ResultCode As Integer
  Private ErrorSS As Double
  Private MatrixOrder As Integer
  Private MatPrintMode As MatrixPrintHelpers.MatPrintType
  Private ActiveObsCount As Integer
  Private MarquardtBase As Double
  Private ExitCode As Integer
  Private DerivDigits As Integer
  Private ModelText As String
  Private ObsCountUsed As Integer
  Private SpacingIndex As Integer
  Private TableRows As Integer
  Private TermCountTotal As Integer
  Private ParamCountPlusOne As Integer
  Private PanelObjects As Reporting2.PanelObjType()
  Private SectionIndices As Integer()
  Private StepTolerance As Double
  Private WorkVector As Double()
  Private CheckIndex As Integer
  Private AltIndex As Integer
  Private PrevSumSq As Double
  Private ObsValue As Double
  Private ObsWeight As Double
  Private ObsWeights As Double()
  Private PrevSSE As Double
  Private ObsPredicted As Double()
  Private PrevPredicted As Double
  Private CurObs As Integer
  Private SpareIndex As Integer
  Private RSquared As Double
  Private Captions As String()
  ''' <summary>
  ''' RulerSpecs(10) gives 11 elements, indices 0 through 10, each holding the default value of
  ''' Reporting2.RulerType.
  ''' </summary>
  Private RulerSpecs(10) As Reporting2.RulerType
  Private ConvergenceLimit As Double
  Private TempRatio As Double
  Private AbsDenom As Double
  Private AbsDiff As Double
  Private PlotRows As Integer
  Private ScaleFactor As Double
  Private SectionCount As Integer
  ''' <summary>
  ''' Sections(1) has exactly two elements, indices 0 and 1.
  ''' </summary>
  Private Sections(1) As Reporting2.SectionListType
  Private PlotOrder As Integer
  Private GraphIndex As Integer
  Private TextRow As Integer
  Private VerboseLevel As Integer
  Private ModeCode As Integer
  Private SettingIndex As Integer
  Private MaxLoop As Integer
  Private FlagB As Integer
  Private FlagC As Integer
  Private GradientStepScale As Double
  Private ScatterPlots As LegendStructures.ScatterPlotType()
  Private CaptionText As String
  Private ScatterMaker As Reporting2.ScatPlotMakeType
  Private PackedHessian As Double()
  Private ParamSteps As Double()
  Private MinStep As Double
  Private InitialStep As Double
  Private ZeroCount As Integer
  Private SumWeights As Double
  Private ResidualA As Double
  Private ParamDirections As Double()
  Private RatioStep As Double
  Private HeadersWritten As Integer
  Private TotalSS As Double
  Private PanelSettings As Reporting2.AxisInfo
  Private HalfWidth As Double
  Private SSScale As Double
  Private UpperLimits As Double()
  Private LastDenom As Double
  Private ChainIndex As Integer
  Private GroupIndices As Integer()
  Private ValueKinds As Values.ValueType()
  ''' <summary>
  ''' Headers(4) has five entries, indices 0 through 4.
  ''' </summary>
  Private Headers(4) As String
  Private ScratchBeta As Double()
  Private PrevValue As Double
  Private CurrentValue As Double
  Private Intercept As Double
  Private TempSum As Double
  ''' <summary>
  ''' Object arrays box any value-type element stored in them, so reading a Double back goes through
  ''' a conversion, which must be explicit under Option Strict On.
  ''' </summary>
  Private RowBuffer As Object()
  Private ColumnBuffer As Object()
  ''' <summary>
  ''' For a two-dimensional array such as WorkMatrix, GetUpperBound(0) and GetUpperBound(1) return
  ''' the last row and column index separately.
  ''' </summary>
  Private WorkMatrix As Double(,)
  Private StdErrors As Double()
  Private ObsY As Double()
  Private Damping As Double
  Private ObsResiduals As Double()
  Private ScaleZ As Double
  Private GroupCount As Integer
  Private ProgressCount As Integer
  Private ObsX As Double
  Private ErrVariance As Double
  Private ErrScale As Double
  Private ZeroLevel As Double
  Private ItemBuffer As Object()
  Private ResultBuffer As Double()
  Private Mean As Double
  Private Spread As Double
  Private ObsXs As Double()
  Private PrevWeight As Double
  Private ReportRow As Integer
  Private OffsetIndex As Integer
  Private ConfidenceLevel As Double
  ''' <summary>
  ''' None of these fields is Shared, so each ModelFitter2 object keeps its own copy and two
  ''' instances never see each other's values.
  ''' </summary>
  Private TermBuffer As String

#End Region

End Class
End Namespace
