' Declares the private per-instance state of a partial, non-inheritable class: numeric statistics,
' unsized arrays, structure and object fields for report, plot and regression data, and several
' strings. No methods appear here, so nothing in this code assigns or orders these fields. Each
' instance has its own copy of every field, and all members of the class on that instance read and
' write the same copy. Being Friend, the class can be used only from within its own assembly.
Namespace Reporting
Partial Friend NotInheritable Class RegressionAnalysis2

    ''' <summary>
    ''' Double fields like this start at 0.0 and Integer fields at 0 on each new instance, so
    ''' reading one before it is assigned gives zero rather than an error.
    ''' </summary>
    Private SignificanceLevel As Double
    Private ModelKind As Integer
    Private OutputMode As Integer
    Private ReportPart As Integer
    Private VarianceFlag As Integer
    Private CorrelationBase As Double
    Private CorrelationScaled As Double
    Private ReportNumber As Double
    Private ModelSelector As Integer
    Private KendallTau As Double
    Private PearsonLowerLimit As Double
    Private PearsonUpperLimit As Double
    Private RhoLowerLimit As Double
    Private SpearmanLowerLimit As Double
    Private SpearmanUpperLimit As Double
    Private KendallLowerLimit As Double
    Private KendallUpperLimit As Double
    Private SlopeLowerLimit As Double
    Private SlopePValue As Double
    Private ThirdMoment As Double
    Private SquaredScale As Double
    Private ScaleFactor As Double
    ''' <summary>
    ''' Declared without bounds, this and the class's other arrays stay Nothing until ReDim or an
    ''' assignment sizes them; indexing one before that throws a NullReferenceException.
    ''' </summary>
    Private WeightSums() As Double
    Private ModelSpread As Double
    Private ResidualSpread As Double
    Private ColumnSpread As Double
    Private RowSpread As Double

    Private ParentPanel As ZENDEZO.PanelFrm
    Private FirstRowFlag As Integer
    Private RowIndexes() As Integer
    ''' <summary>
    ''' Typed As Object, this field can hold a value of any type, with value types boxed, and it
    ''' starts as Nothing.
    ''' </summary>
    Private LeverageValue As Object
    Private LeverageCutoff As Double
    Private MainReport As Reporting2.HeType
    Private SecondReport As Reporting2.HeType
    Private ConfidenceCoefficient As Double
    Private ReportFormat As Integer
    Private ColumnIndex As Integer

    Private NormalityFlag As Integer

    Private LagIndex As Integer
    Private SumIndex As Integer
    Private PriorIndex As Integer
    Private ExtraCells() As Object
    Private PlotInput As Reporting2.ScatPlotInType
    Private PlotInputSecond As Reporting2.ScatPlotInType
    Private MomentIndex As Integer
    Private RowPosition As Integer
    Private DataRowCount As Integer
    Private RegressionWeight As Double
    Private RegressionRate As Double
    Private Regression As RegressionTypes.LinRegType
    Private SecondRegression As RegressionTypes.LinRegType
    Private StepCounter As Integer
    Private BootResults As AnalysisModels.LRBootType
    Private UsedRowCount As Integer
    ''' <summary>
    ''' String fields start as Nothing; VB's = operator treats Nothing as equal to an empty string,
    ''' but calling a member such as Length on it throws.
    ''' </summary>
    Private DescriptionText As String

    Private MatrixPrint As MatrixPrintHelpers.MatPrintType
    Private StudentResiduals() As Double
    Private PredictorCount As Integer
    Private ResidualDf As Double
    Private TotalDf As Double
    Private NormTestA As NormalityTests.NormTestType
    Private NormTestB As NormalityTests.NormTestType
    Private ReportOptionA As Integer
    Private ReportOptionB As Integer
    Private ReportOptionC As Integer
    Private MaxLag As Integer
    Private ReportFlagD As Integer
    Private PanelObjects() As Reporting2.PanelObjType

    Private DfCorrection As Double
    Private ObservationIndex As Integer
    Private MeanLag As Double
    Private LabelText As String
    Private StudentizedResid As Double
    Private RowData As RegressionTypes.LinearRegressionResult
    Private SlopeEstimate As Double
    Private InterceptEstimate As Double
    Private FittedValues() As Double
    ''' <summary>
    ''' An enum-typed field starts at the underlying value zero, whether or not the enum names a
    ''' member for it.
    ''' </summary>
    Private RegressionKind As Constants.RegressionType

    Private ResidualArray() As Double
    Private PreviousResidual As Double
    Private CorrLowerBound As Double
    Private CorrUpperBound As Double
    Private RowCounter As Integer
    Private RowLabels() As String
    Private ColumnLabels() As String
    Private MarkerSize As Double

    Private TitleLines() As String
    Private TitleCount As Integer
    Private RulerArray() As Reporting2.RulerType
    Private SpearmanValue As Double
    Private KendallValue As Double
    Private WeightedSquares As Double
    Private SectionCount As Integer
    Private SectionList() As Reporting2.SectionListType
    Private SumCells() As Object
    Private MomentTerm As Double
    Private SquaredDiffSum As Double


    Private SpInParams As LegendStructures.SpInParmsType
    Private ReportTitle As String
    Private ScatterMaker As Reporting2.ScatPlotMakeType
    Private WeightTotal As Double
    Private _bottomMargin As Double
    Private MomentArray() As Double
    Private NoteLines() As String
    Private NoteCount As Integer

    Private MomentSum As Double
    Private PreviousWeightSum As Double
    Private MeanDelta As Double
    Private SubsetCount As Integer
    Private ChartSettings As Reporting2.AxisInfo
    Private XAxisLabel As String
    Private YAxisLabel As String

    Private LastValue As Object
    Private FactorCount As Integer


    ''' <summary>
    ''' The Global prefix starts name lookup at the root namespace, so Reporting.Factors is not
    ''' resolved relative to the enclosing Reporting namespace.
    ''' </summary>
    Private Factors() As Global.Reporting.Factors.FactorType
    Private Weights() As Double
    Private ColumnName As String
    Private WeightedResidual As Double
    Private ColumnFlag As Integer

    Private OptionLabels() As String
    Private GroupLabels() As String
    Private SectionTitles() As String

    Private XValues() As Double
    Private MeanVector() As Double
    Private ReportCells() As Object
    Private FormatString As String
    ''' <summary>
    ''' Two-dimensional array with no bounds; ReDim must give both dimensions before it can be
    ''' indexed, and a later ReDim Preserve can change only the last one.
    ''' </summary>
    Private CrossProducts(,) As Double
    Private ColumnCells() As Object
    Private RowWeights() As Double
    Private PlotPoints() As LegendStructures.PlotArrayType
    Private YValues() As Double


    ''' <summary>
    ''' Like the other Object fields, this starts as Nothing and accepts any value, so its runtime
    ''' type is checked only when it is used.
    ''' </summary>
    Private LeverageObject As Object
    Private CellBuffer() As Object
    Private ErrorText As String
    ''' <summary>
    ''' Integer fields overflow with an OverflowException past 2,147,483,647 unless integer overflow
    ''' checks are turned off for the project.
    ''' </summary>
    Private CompletedRows As Integer

End Class
End Namespace
