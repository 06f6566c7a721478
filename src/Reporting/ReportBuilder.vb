' Declares the private state of the Friend, NotInheritable ReportBuilder class and nothing else:
' scalar doubles, integers and strings alongside one- and two-dimensional arrays and a few
' fixed-size arrays. Only the declarations themselves decide initial values, so every numeric
' field starts at zero, every String and Object field at Nothing, and every array declared with
' empty parentheses stays Nothing until it is sized or assigned.
Namespace Reporting
Partial Friend NotInheritable Class ReportBuilder
#Region " Variable Declarations "

    ''' <summary>
    ''' Double fields declared here start at 0.0, so a ratio computed from one of them before it is
    ''' assigned divides by zero and yields Infinity or NaN instead of raising an error.
    ''' </summary>
    Private PercentTolerance As Double
    Private PValue As Double
    Private NumeratorDf As Double
    Private FRatio As Double
    Private DenominatorDf As Double
    Private DenominatorMeanSquare As Double
    Private TermMeanSquare As Double
    Private TotalMeanSquare As Double
    Private ErrorMeanSquare As Double
    Private Title As String
    Private ColumnCount As Integer
    Private RowCount As Integer
    Private StartIndex As Integer
    Private EndIndex As Integer
    Private LoadCase As Integer
    Private Rank As Integer
    Private Mode As Integer
    ''' <summary>
    ''' The square brackets let the reserved word Step serve as a field name; any reference to the
    ''' field elsewhere in the class must keep the brackets.
    ''' </summary>
    Private [Step] As Integer
    Private Phase As Integer
    Private Group As Integer
    Private Flag As Integer
    Private Label As String
    Private Order As Integer
    Private Level As Integer
    Private Kind As Integer
    Private Status As Integer
    Private Code As Integer
    Private Slot As Integer
    Private Tag As Integer
    Private Note As String
    Private Serial As Integer
    Private Caption As String
    Private Version As Integer
    Private Revision As Integer
    Private Remark As String
    Private Offset As Integer
    Private ActiveCount As Integer
    Private Ratio As Double
    Private CurrentValue As Double
    ''' <summary>
    ''' Shift is the only Short field here, so it holds only -32768 through 32767, and assigning an
    ''' Integer outside that range raises an OverflowException.
    ''' </summary>
    Private Shift As Short
    Private Unit As String
    Private Scale As Double
    Private Material As String
    Private RowIndex As Integer
    Private ItemCount As Integer
    Private ColumnIndex2 As Integer
    Private Caption2 As String
    Private LastRow As Integer
    Private TotalCount As Integer
    Private Category As String
    Private Position As Integer
    Private CurrentTermLength As Integer
    Private HeaderRows As Integer
    Private Limit As Integer
    Private LetterIndex As Integer
    Private CharPosition As Integer
    Private BaseSize As Integer
    Private PrimeCount As Integer
    Private Gap As Integer
    Private ElimColumn As Integer
    Private ElimRow As Integer
    Private Flags2 As Integer
    Private Mask As Integer
    Private Channel As Integer
    Private Column As Integer
    Private DiagRow As Integer
    Private TotalVarianceUpper As Double
    Private TotalVarianceLower As Double
    Private TotalVariance As Double
    Private Moment As Double
    Private Shear As Double
    Private Torque As Double
    Private MeasurementVarianceUpper As Double
    Private MeasurementVarianceLower As Double
    Private MeasurementVariance As Double
    Private ReproducibilityUpper As Double
    Private ReproducibilityLower As Double
    Private ReproducibilityVariance As Double
    Private ErrorSS As Double
    Private TotalSS As Double
    Private Sides As Integer
    Private Segments As Integer
    Private Nodes As Integer
    Private Elements As Integer
    Private Faces As Integer
    Private Edges As Integer
    Private Vertices As Integer
    Private Corners As Integer
    Private Ribs As Integer
    Private Weight As Double
    Private LegendreSign As Double
    Private LevelDigit As Integer
    Private DigitBase As Integer
    Private LetterFactor As Integer
    Private Spans As Integer
    Private ResidueValue As Integer
    Private EffectCode As Double
    Private TermDf As Integer
    Private ColumnIndex As Integer
    Private Studs As Integer
    Private _sourceIndex As Integer
    Private ValidCount As Integer
    Private CurrentColumn As Integer
    Private MaxCellCount As Integer
    Private ObservationCount As Integer
    Private Holes As Integer
    Private Anchors As Integer
    Private Hangers As Integer
    Private Braces As Integer
    Private Grade As String
    Private InitialIndex As Integer
    Private FactorIndex As Integer
    Private Shearing As Integer
    Private Bending As Integer
    Private Torsional As Integer
    Private Axial As Integer
    Private Buckling As Integer
    Private Fatigue As Integer
    Private Creep As Integer
    Private PageNumber As Integer
    Private Damping As Integer
    Private Hardness As Integer
    Private Ductility As Integer
    Private LastFactorIndex As Integer
    Private Resilience As Integer
    Private Designation As String
    ''' <summary>
    ''' Alias, Class and Set are reserved words too, so these three fields need the bracketed form
    ''' wherever they are used, just like Step.
    ''' </summary>
    Private [Alias] As String
    Private FactorLength As Integer
    Private [Class] As Integer
    Private ErrorTermIndex As Integer
    Private [Set] As Integer
    Private Identifier As String
    Private SignificanceLevel As Double
    Private Quantity As Integer
    Private Multiplicity As Integer
    Private SampleCount As Integer
    Private InnerIndex As Integer
    Private Sign As Integer
    Private ValuePrecision As Integer
    ''' <summary>
    ''' These display switches are Integer rather than Boolean, so the type does not hold them to 0
    ''' and 1, and they all start at 0.
    ''' </summary>
    Private ShowFittedMeansTable As Integer
    Private ShowRatioRows As Integer
    Private ShowToleranceTable As Integer
    Private ShowStudyVariation As Integer
    Private ShowVarianceComponents As Integer
    Private ShowAnovaTable As Integer
    Private ShowBoxPlotData As Integer
    Private ShowFactorBoxPlots As Integer
    Private ShowModelBoxPlots As Integer
    Private ShowFactorRows As Integer
    Private Prefix As String
    Private Digits As Integer
    Private FirstFactorName As String
    Private Bias As Integer
    Private Gain As Integer
    Private SecondFactorName As String
    Private Keyword As String
    Private Source As String
    Private Priority As Integer
    Private RequestedFactorCount As Integer
    Private Precision As Integer
    Private LabelSeed As Integer
    Private Pitch As Double
    Private Turns As Integer
    Private ToleranceWidth As Double
    Private Altitude As Double
    Private Bearing As Integer
    Private Temperature As Double
    Private SigmaMultiplier As Double
    Private Sample As Integer
    Private Text As String
    Private Hits As Integer
    Private Cursor As Reporting2.HeType
    Private Context As Object
    ''' <summary>
    ''' A bound of 1 gives two elements, indices 0 and 1, which are created when the instance is
    ''' constructed, so Sections never starts out as Nothing.
    ''' </summary>
    Private Sections(1) As Reporting2.SectionListType
    ''' <summary>
    ''' Arrays declared with empty parentheses start as Nothing, so calling UBound on one or
    ''' indexing it before ReDim or assignment throws an exception.
    ''' </summary>
    Private ValueEntries() As Values.ValueType
    Private Indices() As Integer
    ''' <summary>
    ''' Matrix and the other arrays declared with (,) are two-dimensional, and any ReDim Preserve on
    ''' them can change only the last dimension.
    ''' </summary>
    Private Matrix(,) As Double
    Private Config As Factors.AnalysisOptions
    Private Names() As String
    Private MeanSquares() As Double
    Private Loads() As Double
    Private Stresses() As Double
    Private Titles() As String
    Private Payload As Object
    Private _rowValues() As Object
    Private Offsets() As Double
    Private Cache() As Object
    Private Buffer() As Object
    Private Lookup() As Integer
    Private Aliases() As String
    Private Tags() As String
    Private Ranks() As Integer
    Private Orders() As Integer
    Private Factors() As Factors.FactorType
    ''' <summary>
    ''' Declaring a bound of 11 gives twelve elements, indices 0 through 11, which already exist
    ''' when the object is constructed.
    ''' </summary>
    Private FactorTypes(11) As Factors.FactorType
    ''' <summary>
    ''' A bound of 2 gives three elements, indices 0 through 2.
    ''' </summary>
    Private Reductions(2) As Factors.FactorType
    Private _labelMatrix(,) As String
    Private Dimensions() As Integer
    Private Codes() As Integer
    Private Levels() As Integer
    Private Phases() As Integer
    Private Groups() As Integer
    Private Bins() As Integer
    Private Buckets() As Integer
    Private GroupKeys() As Integer
    Private Classes() As Integer
    Private Baselines() As Double
    Private DataGrid(,) As Double
    Private Items() As Object
    Private Flags() As Integer
    Private Sizes() As Integer
    Private FactorStrings(,) As String
    Private Indexes(,) As Integer
    Private Starts() As Integer
    Private Ends() As Integer
    Private Counts() As Integer
    Private Exponents() As Integer
    Private Grid2(,) As Object
    Private Headers() As String
    Private Sheet(,) As Object
    Private Rows() As Object
    Private Columns() As Object
    Private Rates() As Double
    Private Bands() As Integer
    Private TermSumSquares() As Double
    Private Labels() As String
    ''' <summary>
    ''' A bound of 12 gives thirteen elements, indices 0 through 12.
    ''' </summary>
    Private Rulers(12) As Reporting2.RulerType
    Private OmitSecondFactor As Integer
    Private WriteRow As Integer
    ''' <summary>
    ''' Each of these seven arrays, Keys through ExtraLabels, begins with exactly one element, index
    ''' 0, holding Nothing, so UBound returns 0 rather than failing. ReDim Preserve can grow them
    ''' while keeping that first entry.
    ''' </summary>
    Private Keys(0) As String
    Private Descriptions(0) As String
    Private Units(0) As String
    Private Formats(0) As String
    Private Expressions(0) As String
    Private Messages(0) As String
    Private ExtraLabels(0) As String
    Private _panelObjects() As Reporting2.PanelObjType
    ''' <summary>
    ''' The panel reference stays Nothing until it is assigned, so any member access on it before
    ''' then throws a NullReferenceException.
    ''' </summary>
    Private _panel As ZENDEZO.PanelFrm
    Private Sigmas() As Double
    Private Taus() As Double
    Private Alphas() As Double
    Private Betas() As Double
    Private Gammas() As Double
    Private Coefficients2() As Double
    Private Kappas() As Double
    Private Cycles() As Integer
    Private Jacobian(,) As Double
    Private Hessian(,) As Double
    Private Covariance(,) As Double
    Private Lambdas() As Double
    Private BaseMarks() As Integer
    Private Pending() As Object
    Private Completed() As Object
    Private Bitmap(,) As Integer
    ''' <summary>
    ''' These last integer fields start at 0 like every other Integer in the class.
    ''' </summary>
    Private Anchor As Integer
    Private Pivot As Integer
    Private Seed As Integer
    Private Epoch As Integer
    Private Generation As Integer

#End Region
End Class
End Namespace
