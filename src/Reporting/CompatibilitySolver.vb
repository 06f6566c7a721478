' Declares the private state of a class that other assemblies cannot reach and no class can
' inherit from; its body consists of field declarations only. No field has an initializer, so
' every numeric field starts at zero and every String, Object and bound-less array field starts at
' Nothing. The three arrays written with a bound are allocated when an instance is constructed,
' each with one more slot than the number written, because Visual Basic takes that number as the
' upper index.
Namespace Reporting
Partial Friend NotInheritable Class CompatibilitySolver
    ''' <summary>
    ''' String fields such as this start as Nothing, so calling a String method on one before it is
    ''' assigned raises a NullReferenceException.
    ''' </summary>
    Private Label As String
    ''' <summary>
    ''' Declared with empty parentheses, so it stays Nothing until a ReDim or an assignment supplies
    ''' an array. Each array field declared this way has the same precondition, and reading or
    ''' writing an element first raises a NullReferenceException.
    ''' </summary>
    Private Widths() As Double
    Private FlangeCount As Integer
    Private Thickness As Double
    Private RowCount As Integer
    Private ColumnCount As Integer
    Private MinFitProbability As Double
    Private Indices() As Integer
    Private Index As Integer
    Private Heights() As Double
    ''' <summary>
    ''' The brackets let the keyword Step serve as a field name; they are not part of the name.
    ''' </summary>
    Private [Step] As Integer
    Private Names() As String
    Private Mode As Integer
    Private Moments() As Double
    Private Order As Integer
    Private Unit As String
    Private Iterations As Integer
    Private Status As String
    Private Description As String
    Private BaseStep As Integer
    Private BestStep As Integer
    Private Tag As String
    Private Flags() As Integer
    Private Selected As Integer
    Private Pass As Integer
    Private _weights() As Double
    Private Area As Double
    Private Segments As Integer
    ''' <summary>
    ''' Two-dimensional with no bounds, so a ReDim must give both dimensions before use. A later
    ''' ReDim Preserve can change only the last dimension.
    ''' </summary>
    Private TermFactors(,) As Integer
    Private Offsets() As Integer
    Private Start As Integer
    ''' <summary>
    ''' Bracketed for the same reason as [Step], since End is a keyword.
    ''' </summary>
    Private [End] As Integer
    Private Layer As Integer
    Private Section As Integer
    Private Panel As Integer
    Private Zone As Integer
    Private ValuePrecision As Integer
    Private CellConstant As Double
    Private PassDeviations() As Double
    Private Cursor As Integer
    Private TermDF() As Integer
    Private Ranks() As Integer
    Private Spacing As Integer
    Private Bays As Integer
    Private Scale As Double
    ''' <summary>
    ''' Typed Object, so it can hold any value, and a value type stored here is boxed. Member calls
    ''' on it bind at run time only when Option Strict is Off.
    ''' </summary>
    Private Payload As Object
    Private Offset As Double
    Private Sequence As Integer
    Private Group As Integer
    Private Level As Integer
    ''' <summary>
    ''' Upper bound 8 gives nine slots, indexes 0 through 8, created with the instance. If
    ''' FactorType is a structure, each slot starts with default members; if it is a class, each
    ''' slot starts as Nothing.
    ''' </summary>
    Private Factors(8) As Factors.FactorType
    Private Caption As String
    Private Filename As String
    Private Heading As String
    Private Comment As String
    Private Sides As Integer
    Private FittedCells() As Double
    Private _errorMessage As String
    Private Weight As Double
    Private Spans() As Double
    Private WeightColumn As Integer
    ''' <summary>
    ''' Starts as Nothing, so any member access before a PanelFrm instance is assigned raises a
    ''' NullReferenceException.
    ''' </summary>
    Private _panel As ZENDEZO.PanelFrm
    Private TermNames() As String
    Private LikelihoodRatioChiSquare As Double
    Private ElementKind As Reporting2.HeType
    Private Tolerance As Double
    Private Reach As Double
    Private _rowIndex As Integer
    Private Marks As Integer
    Private Version As Integer
    Private Ids() As Integer
    Private FitErrorCode As Integer
    Private Choices() As Integer
    Private Shift As Integer
    Private Kind As Integer
    Private Retries As Integer
    Private Width As Integer
    Private Height As Integer
    Private Checks As Integer
    Private Attempts As Integer
    Private MaxDepth As Integer
    Private Path As String
    Private Digits As Integer
    Private Counts() As Integer
    Private Sizes() As Integer
    Private Code As Integer
    Private Ordinal As Integer
    Private Slot As Integer
    Private TermOffsets() As Integer
    Private Bucket As Integer
    Private LRChiSquares() As Double
    Private Inertia As Double
    Private Modulus As Double
    Private Stage As Integer
    Private Loops As Integer
    Private Remark As String
    Private ObservedMargins() As Double
    Private Repeat As Integer
    Private Orders() As Integer
    Private Extents() As Integer
    Private Notes As String
    Private Revision As Integer
    Private ConvergenceLimit As Double
    Private MaxPasses As Integer
    Private Turn As Integer
    Private FitCapacity As Integer
    Private Lane As Integer
    Private Spacings() As Integer
    Private Nodes() As Integer
    Private FitModels() As String
    Private FitDF() As Integer
    Private Ceiling As Double
    Private Loads() As Double
    Private Source As String
    Private BestFitProbability As Double
    Private ModelString As String
    Private Prefix As String
    Private CurrentModel As String
    Private FitCount As Integer
    Private ModelChoice As Integer
    Private Gap As Double
    Private Bound As Integer
    Private Span As Integer
    Private TermCount As Integer
    Private Row As Integer
    Private PassesUsed As Integer
    Private Hits As Integer
    Private CellCount As Integer
    Private FittedMarginBound As Integer
    Private Pairs() As Integer
    Private Edges() As Integer
    Private Pitch As Integer
    Private FactorCount As Integer
    Private Bias As Integer
    Private FactorLevels() As Integer
    Private ObservedMarginBound As Integer
    Private Rib As Integer
    Private Deck As Integer
    Private Grade As Integer
    Private Profile As Integer
    Private TotalRows As Integer
    Private Strand As Integer
    Private ErrorTerm As Integer
    Private CombinationCount As Integer
    Private ValueCount As Integer
    Private PanelObjects() As Reporting2.PanelObjType
    ''' <summary>
    ''' Variant is a reserved word in Visual Basic, hence the brackets.
    ''' </summary>
    Private [Variant] As Integer
    Private Moment As Double
    Private Cap As Integer
    Private Indexes() As Integer
    Private Joint As Integer
    Private Curvatures() As Double
    Private Minimum As Integer
    Private Captions() As String
    Private Ply As Integer
    Private Cell As Integer
    Private Shears() As Double
    Private NextTermOffset As Integer
    Private Strain As Double
    Private Stress As Double
    Private PearsonChiSquares() As Double
    Private Sheet As Integer
    Private Beam As Integer
    Private AdmissibleCount As Integer
    Private _messages() As String
    ''' <summary>
    ''' Twelve slots, indexes 0 through 11, exist from construction, so UBound(Rulers) returns 11
    ''' without any ReDim.
    ''' </summary>
    Private Rulers(11) As Reporting2.RulerType
    Private Signature As String
    Private Gauge As Integer
    Private Pressure As Double
    Private Forces() As Double
    Private BaseSteps() As Integer
    Private StepDF() As Integer
    Private DFChanges() As Integer
    Private Cutoff As Integer
    Private StepChiSquares() As Double
    Private Bay As Integer
    Private StepModels() As String
    Private StepRow As Integer
    Private FitProbabilities() As Double
    Private ChangeProbabilities() As Double
    Private ChiSquareChanges() As Double
    Private RemovedTerms() As String
    Private Station As Integer
    ''' <summary>
    ''' Upper bound 1 gives two slots, indexes 0 and 1.
    ''' </summary>
    Private SectionLists(1) As Reporting2.SectionListType
    Private Passes As Integer
    Private Alignment As Integer
    ''' <summary>
    ''' This field and the other Integer fields ending in Wanted start at 0. Because they are
    ''' Integers rather than Booleans, they can hold values other than 0 and 1.
    ''' </summary>
    Private ValueReportWanted As Integer
    Private PlotSectionWanted As Integer
    Private CountReportWanted As Integer
    Private MainSectionWanted As Integer
    Private ChartSectionWanted As Integer
    Private SummarySectionWanted As Integer
    Private LevelProduct As Integer
    Private Factor As Double
    Private SearchWanted As Integer
    Private Delta As Double
    Private Run As Integer
    Private Chunk As Integer
    Private ObservedCells() As Double
    Private Starts() As Integer
    Private Text As String
    Private Token As String
    Private TermStrings() As String
    Private Threshold As Integer
    Private Stack As Integer
    Private Intensity As Double
    Private Samples() As Double
    Private Frame As Integer
    Private Shift2 As Integer
    Private Point As Reporting2.AxisInfo
    Private Lines() As String
    Private Category As String
    Private Rounding As Integer
    Private FittedMargin() As Double
    Private Markers() As Integer
    Private ValueLabelMode As Integer
    Private Window As Integer
    Private VarNameMode As Integer
    Private Values() As Values.ValueType
    Private Shear As Double
    Private PearsonChiSquare As Double
    Private MaxDeviation As Double
    Private FittedTotal As Double
    Private Brackets() As Integer
    Private Header As String
    Private Ordinates() As Double
    ''' <summary>
    ''' Like every Double here, it is 0.0 until assigned. Dividing a Double by it before then yields
    ''' infinity or NaN rather than raising an exception.
    ''' </summary>
    Private Damping As Double
End Class
End Namespace
