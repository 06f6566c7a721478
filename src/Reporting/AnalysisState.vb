' Holds the private working state of the partial, non-inheritable AnalysisState class. Its
' counters, plot and page layout sizes, statistical results, model and data references and report
' arrays are only declared here, so their values come from whatever other code of the class
' assigns them.
Namespace Reporting
Partial Friend NotInheritable Class AnalysisState

#Region " Data "

    ''' <summary>
    ''' Integer fields like these start at zero, since Visual Basic gives numeric fields their
    ''' default value until some code assigns them.
    ''' </summary>
    Private RowIndex As Integer
    Private TieCount As Integer
    Private LineWidth As Integer
    Private ZoomLevel As Integer
    Private WindowSize As Integer
    Private CensorCount As Integer

    Private StratumCount As Integer
    Private PeriodCount As Integer
    Private CohortCount As Integer
    Private TrialCount As Integer
    Private PoissonCount As Integer

    Private PointSize As Integer
    Private Precision As Integer

    Private BarCount As Integer
    Private DecimalPlaces As Integer
    ''' <summary>
    ''' Visual Basic names ignore case, so the leading underscore is all that keeps _rowIndex apart
    ''' from RowIndex; the two are separate storage.
    ''' </summary>
    Private _rowIndex As Integer

    Private PageNumber As Integer
    Private MaxIterations As Integer
    Private StepCount As Integer
    Private BlockSize As Integer

    Private RiskSetSize As Integer
    ''' <summary>
    ''' _rowCount and RowCount are likewise two distinct fields that differ only by the underscore.
    ''' </summary>
    Private _rowCount As Integer

    Private PlotWidth As Integer
    Private PlotHeight As Integer

    Private MarginLeft As Integer
    Private MarginRight As Integer
    Private MarginTop As Integer

    Private XTickCount As Integer

    ''' <summary>
    ''' PageNumber2 is its own field, independent of PageNumber, and also starts at zero.
    ''' </summary>
    Private PageNumber2 As Integer
    Private RowCount As Integer

    Private ReportYear As Integer

    Private PoissonSeed As Integer

    Private RulerCount As Integer

    Private SectionCount As Integer

    Private FontSize As Integer
    Private SliceCount As Integer

#End Region

#Region " Temp Working Storage via REDIM  "

    ''' <summary>
    ''' Double fields start at 0.0, so any mean, variance or scale read before assignment is zero.
    ''' </summary>
    Private MeanValue As Double
    Private VarianceValue As Double

    Private Shrinkage As Double
    Private ScaleY As Double

    ''' <summary>
    ''' Arrays declared without bounds stay Nothing until a ReDim or an assignment, and reading
    ''' their Length or an element before then throws NullReferenceException.
    ''' </summary>
    Private HeaderLines As String()
    Private ScaleX As Double

    Private ColumnNames As String()
    Private CaptionText As String

    Private PoissonMeans As Double()

#End Region

#Region " Private Working Storage "

    ''' <summary>
    ''' Both bounds start at 0.0, so a range read before assignment has zero width.
    ''' </summary>
    Private LowerBound As Double
    Private UpperBound As Double
    Private Tolerance As Double
    Private FinalEstimate As Double
    Private ActiveXs As Double
    Private Coefficient As Double
    ''' <summary>
    ''' These two counters are Integers even though they sit among the Double working values.
    ''' </summary>
    Private SampleCount As Integer
    Private IterationCount As Integer

    Private PrimaryPlotInput As Reporting2.ScatPlotInType
    Private SecondaryPlotInput As Reporting2.ScatPlotInType
    Private Deviance As Double

    ' Keep track of last parameter used.
    Private OffsetIndex As Integer

    Private _model As CoxModels.CoxModelType
    Private ReducedCoxModel As CoxModels.CoxModelType
    Private FullCoxModel As CoxModels.CoxModelType

    Private FormulaText As String

    Private TitleText As String

    Private FactorCount As Integer

    Private PoissonRunCount As Integer

    Private OutlierCount As Integer

    Private DisplayMode As Integer
    Private ExportPath As String

    Private ExportFormat As Integer

    Private _dataSet As CoxModels.AnalysisData
    Private ClassCount As Integer
    Private Weights As Double()
    Private Residuals As Double()
    Private Threshold As Double
    Private Factors As Factors.FactorType()
    Private ValuePrecision As Integer
    Private _formatStrings As String()
    Private StartYear As Integer
    Private EndYear As Integer
    Private MaxLevel As Integer
    Private MinLevel As Integer
    Private StdError As Double
    Private _panel As ZENDEZO.PanelFrm
    Private SelectedFactors As Factors.FactorType()
    Private GroupIds As Integer()
    Private Exposure As Double
    Private CategoryKind As LogLinearModels.MLCatType
    Private Document As Reporting2.HeType
    Private PanelObjects As Reporting2.PanelObjType()
    Private _records As CoxModels.CoxRegDataType()
    ''' <summary>
    ''' Object arrays can hold values of any type, and numbers stored in them are boxed, so they
    ''' must be converted when read back.
    ''' </summary>
    Private _rowValues As Object()
    Private PoissonDetails As AnalysisModels.PoisSSDetType()
    Private PoissonRate As Double
    Private PoissonSummaries As AnalysisModels.PoisSSSumType()
    Private PoissonDispersion As Double
    Private NoteLines As String()
    Private FooterText As String
    Private _rulers As Reporting2.RulerType()
    Private AxisMin As Double
    Private AxisMax As Double
    Private _sections As Reporting2.SectionListType()
    Private SubtitleText As String
    Private LegendPosition As Integer
    Private ColorIndex As Integer
    Private Opacity As Double
    Private ActivePlotMode As Reporting2.AxisInfo
    Private FactorLevels As Factors.FactorType()
    Private LevelCount As Integer
    Private Values As Values.ValueType()
    Private ValueLabel As String
    Private ResultValue As Double
    Private RowNames As String()
    Private ColumnLabels As String()
    Private UserData As Object()
    Private ValueIndices As Integer()
    Private ReportName As String
    Private ReportData As Object()
    Private FactorSnapshot As Factors.FactorType()
    ''' <summary>
    ''' ExportData is a separate Object array from ReportData and UserData, so filling one leaves
    ''' the others as they were.
    ''' </summary>
    Private ExportData As Object()

#End Region

#Region " TxtLib1 Twister "

    Private AxisTicks As Integer
    Private OutputName As String

#End Region

#Region " 3 Scatter Plots "

    ''' <summary>
    ''' The array has no fixed size here, so the number of scatter plots depends on the code that
    ''' sizes it and is not held at three by this declaration.
    ''' </summary>
    Private ScatterPlots As LegendStructures.ScatterPlotType()

#End Region


End Class
End Namespace
