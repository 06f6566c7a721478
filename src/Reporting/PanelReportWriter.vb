' Holds the class-level state of a sealed report writer that only code in the same assembly can
' use. The state is made up of integer counters and sizes, double-precision values, one- and
' two-dimensional arrays with no bounds, strings, object references, and values typed from the
' plotting, legend, model and matrix-printing modules. Each field is private and starts at its
' type's default until something assigns it.
Namespace Reporting
    Partial Friend NotInheritable Class PanelReportWriter
        ' Fields
        Private Tag As Object
        ''' <summary>
        ''' RowCount here and _rowCount below are separate fields. Visual Basic ignores case in
        ''' names, so only the leading underscore keeps them from clashing.
        ''' </summary>
        Private RowCount As Integer
        Private ColumnCount As Integer
        Private EigenIndex As Integer
        ''' <summary>
        ''' Doubles such as Scale start at 0.0. In .NET, dividing by one before it is set gives
        ''' Infinity or NaN rather than raising an error.
        ''' </summary>
        Private Scale As Double
        Private _rowCount As Integer
        ''' <summary>
        ''' String fields start as Nothing, not as an empty string. Len treats Nothing as zero
        ''' length, but calling an instance member such as Length on it throws
        ''' NullReferenceException.
        ''' </summary>
        Private Title As String

        Private Width As Integer
        Private Height As Integer
        Private TermDf As Double
        Private ModelDf As Double
        Private StepDf As Double
        Private TermsLeft As Double
        Private ErrorDf As Double
        Private WithinDf As Double
        Private ResidualDf As Double
        ''' <summary>
        ''' This two-dimensional array is declared with no bounds, so it stays Nothing until ReDim
        ''' or an assignment gives it storage. Indexing it before then throws
        ''' NullReferenceException.
        ''' </summary>
        Private Matrix(,) As Double
        Private Offset As Double
        Private ReportMode As Integer
        Private CriticalF As Double
        Private TermFProb As Double
        Private TermFRatio As Double
        Private _panelForm As ZENDEZO.PanelFrm
        Private ValueInfo As Values.ValueType
        Private Result As Double
        ''' <summary>
        ''' Like every other array field here, PageNumbers has no bounds and is Nothing until
        ''' allocated. Calling UBound on it first raises an exception instead of returning -1.
        ''' </summary>
        Private PageNumbers() As Integer
        Private Ratio As Double
        Private HeaderInfo As Reporting2.HeType
        Private ColumnWidths() As Integer
        Private Index As Integer
        Private Label As String
        Private _currentIndex As Integer
        Private _loopIndex As Integer
        Private Gap As Integer
        Private TestErrorCode As Integer
        Private ScatterInput As Reporting2.ScatPlotInType
        Private ScatterOutput As Reporting2.ScatPlotInType
        Private Column As Integer
        Private Row As Integer
        Private LastIndex As Integer
        Private Sequence As Integer
        Private Flags As Integer
        Private Mode As Integer
        Private Rank As Integer
        Private Count As Integer
        Private PassCounter As Integer

        Private Values() As Double
        Private _model As PlotStructures.MRType
        ''' <summary>
        ''' Grid is a second two-dimensional Double array, separate from Matrix. Each one needs its
        ''' own allocation, and resizing one leaves the other unchanged.
        ''' </summary>
        Private Grid(,) As Double
        Private Slope As Double
        Private Name As String
        Private SubModel As LogLinearModels.MRSubMDLType
        Private TermMeanSquare As Double
        Private MatrixPrinter As MatrixPrintHelpers.MatPrintType
        Private Alignment As Integer
        Private Spacing As Integer
        Private Columns As Integer
        Private Rows As Integer
        Private Pages As Integer
        Private _panelObjects() As Reporting2.PanelObjType
        Private Caption As String
        Private Footer As String
        Private Header As String
        Private Observations As AnalysisModels.MLObsType
        Private StepF As Double
        Private StepFProb As Double
        Private RemainingF As Double
        Private RemainingFProb As Double
        Private Iteration As Integer
        Private ComputedPower As Double
        Private Indices() As Integer
        Private Formula As String
        Private Weight As Double
        Private Degree As Integer
        Private Group As Integer
        Private Mean As Double
        Private Deviation As Double
        Private PrimarySeries As AnalysisModels.ObservationRow
        Private SecondarySeries As AnalysisModels.ObservationRow
        Private Regression As Constants.RegressionType
        Private Coefficient As Double
        Private Residual As Double
        Private Variance As Double
        Private Labels() As String
        Private Categories() As String
        Private Average As Double
        ''' <summary>
        ''' Labels and Labels2 are independent string arrays, and nothing in their declarations
        ''' keeps their lengths equal.
        ''' </summary>
        Private Labels2() As String
        Private Priority As Integer
        Private Rulers() As Reporting2.RulerType
        Private Stride As Integer
        Private Breaks() As Integer
        Private Threshold As Double
        Private RulerCount As Integer
        Private Sections() As Reporting2.SectionListType
        Private Spread As Double
        Private ScatterPlots() As LegendStructures.ScatterPlotType
        Private Legend As String
        Private ScatterBuilder As Reporting2.ScatPlotMakeType
        Private TermSumSquares As Double
        Private Segment As Integer
        Private DecompositionTotal As Double
        Private EigenvalueTotal As Double
        Private Baseline As Double
        Private Lines() As String
        Private TextLine As LegendStructures.TextLineStructure
        Private RowLabels() As String
        Private ColumnLabels() As String
        Private IndexLabels() As String
        Private Style As Reporting2.AxisInfo
        Private StatusText As String
        Private Description As String
        ''' <summary>
        ''' These fields are typed as Object, so value types stored in them are boxed. Under Option
        ''' Strict On, each use needs an explicit cast.
        ''' </summary>
        Private Context As Object
        Private Extra As Object
        Private Source As Object
        Private Fill As Integer
        Private Position As Integer
        Private Keys() As String
        Private Names() As String
        Private Arguments() As Object
        Private Path As String
        Private Data() As Object
        Private Extension As String
        Private Version As Integer
        ''' <summary>
        ''' IsVisible defaults to False, so it reads as not visible until it is set.
        ''' </summary>
        Private IsVisible As Boolean

    End Class
End Namespace
