Namespace Reporting
Partial Friend NotInheritable Class CorrelationAnalyzer
    ''' <summary>
    ''' Because the class is Partial, these fields are shared by every part of CorrelationAnalyzer,
    ''' and NotInheritable means no derived class can add to or hide them.
    ''' </summary>
    Private OffsetX As Double
    Private ColumnCount As Integer
    ''' <summary>
    ''' RowCount and _rowCount are separate fields; assigning one leaves the other unchanged.
    ''' </summary>
    Private RowCount As Integer
    ''' <summary>
    ''' Dim at class level gives the same Private access as the fields declared with Private above.
    ''' </summary>
    Dim _laplacianMatrix(,) As Double, MinValue As Double, _correlationThreshold As Double, _shrinkageConstant As Double, _kIndex As Integer 'Variables and constants
    ''' <summary>
    ''' Arrays declared without bounds, here and below, are Nothing until ReDim sizes them; indexing
    ''' one before that throws NullReferenceException.
    ''' </summary>
    Dim Labels() As String, LabelCount As Integer 'Variables and constants mostly related to Panel Object and analysis
    ''' <summary>
    ''' Numeric fields start at zero, so a count such as PointCount or _sampleCount read before it
    ''' is assigned gives 0, and loops bounded by it run no times.
    ''' </summary>
    Dim _correlationMatrix(,) As Double, _pairIndex2(,) As Integer, XValues() As Double, PointCount As Integer, ValuePrecision As Integer 'Variables and constants
    Dim YValues() As Double, Weights() As Double, Ranks() As Integer 'Variables and constants
    Dim Offsets() As Double, Thresholds() As Double, PanelWidth As Double, PanelHeight As Double 'Variables and constants
    Dim _sampleValues() As Double, Mean As Double 'Variables and constants
    Dim Deviation As Double, Residuals() As Double, Slope As Double 'Variables and constants
    Dim _diagonalVector() As Double, Correlation As Double, Tolerance As Double 'Variables and constants
    Dim Spacing As Double, Margin As Double, Precision As Integer  'Variables and constants
    Dim Sums() As Double, Averages() As Double, Variance As Double 'Variables and constants
    Dim _eigenValues() As Double 'Variables and constants
    Dim _eigenVectors(,) As Double, _outputLabel As String 'Variables and constants
    Dim Opacity As Double, _panel As ZENDEZO.PanelFrm  'Variables and object declarations
    Dim Pixels(,) As Double, Zoom As Double, _heOutput As Reporting2.HeType 'Variables and constants
    Dim _stopCode As Integer, Indices() As Integer 'Variables and constants
    Dim _iIndex As Integer, LineWidth As Integer, MarkerSize As Integer, Colors() As Integer, _colIndex As Integer 'Variables and constants
    Dim _rowIndex As Integer 'Variables and constants
    ''' <summary>
    ''' An unqualified Left inside this class resolves to this Integer field, so the Visual Basic
    ''' Left string function must be called as Strings.Left.
    ''' </summary>
    Dim _scatPlotIn As Reporting2.ScatPlotInType, Left As Integer  'Variables and constants related to scatter plot
    Dim Top As Integer, Width As Integer, Height As Integer, _jIndex As Integer, PaddingTop As Integer 'Variables and constants related to scatter plot
    Dim Steps() As Integer, _pairIndex As Integer 'Variables and constants related to scatter plot
    Dim GridLines As Integer, MinorTicks As Integer, TitleSize As Integer, LegendPosition As Integer, Orientation As Integer  'Variables and constants related to scatter plot
    Dim Rotation As Integer, BorderWidth As Integer, ShadowOffset As Integer, Layer As Integer, Visible As Integer, Enabled As Integer, Mode As Integer 'Variables and constants related to scatter plot
    Dim Order() As Integer, Groups() As Integer 'Variables and constants related to scatter plot
    Dim Capacity As Integer, Index As Integer, Depth As Integer, Flags As Integer, Style As Integer, Shape As Integer, Anchor As Integer, Gap As Integer, Sequence As Integer, Kind As Integer, _maxIterations As Integer, Cursor As Integer, Priority As Integer, Stage As Integer 'Variables and constants related to Panel Object and ruler
    Dim Gamma As Double, Revision As Integer, Ratio As Double, Pass As Integer 'Variables and constants related to Panel Object and ruler
    Dim Bias As Double, Amplitude As Double, Counts() As Integer, Phase As Integer 'Variables and constants related to Panel Object and ruler
    Dim Baseline As Double, Scale As Double, Coefficients() As Double, Iterations As Integer 'Variables and constants related to Panel Object and ruler
    Dim Exponent As Double, Sample As Integer, Batch As Integer, Slot As Integer, Rank As Integer 'Variables and constants related to Panel Object and ruler
    Dim Bin As Integer, Decay As Double, _randomMode As Integer, Window As Integer 'Variables and constants related to Panel Object
    ''' <summary>
    ''' Step is a Visual Basic keyword, so this field must be written [Step] wherever it is used
    ''' without Me.
    ''' </summary>
    Dim [Step] As Integer, _rowCount As Integer, Tile As Integer, Cell As Integer, Band As Integer 'Variables and constants related to Panel Object
    Dim _pairCountMatrix(,) As Integer, Segment As Integer 'Variables and constants related to Panel Object
    Dim Group As Integer, _pairLimit As Integer, Row As Integer, Markers() As Integer, _totalCount As Integer 'Variables and constants related to Panel Object
    Dim Pane As Integer, Axis As Integer, Series As Integer 'Variables and constants related to Panel Object
    Dim _panelObjects() As Reporting2.PanelObjType 'Variables and constants related to Panel Object
    Dim Tags() As Integer 'Variables and constants related to Panel Object and cell list
    Dim Alpha As Double, Beta As Double 'Variables and constants related to Panel Object and cell list
    Dim Sorted() As Integer, Minimum As Integer, Maximum As Integer 'Variables and constants related to Panel Object and cell list
    Dim Spread As Double, Ordinals() As Integer, Skew As Double 'Variables and constants related to Panel Object and cell list
    Dim Attempts As Integer, Names() As String, Captions() As String 'Variables and constants related to Panel Object and text list
    ''' <summary>
    ''' _rulers(10) gives eleven elements, indices 0 through 10, allocated when the object is
    ''' created; a loop over it must end at 10 or use UBound.
    ''' </summary>
    Dim Notes() As String, Floor As Double, _rulers(10) As Reporting2.RulerType 'Variables and constants related to Panel Object and text list
    ''' <summary>
    ''' String fields start as Nothing, so calling a member such as Length on _titleText before a
    ''' value is assigned throws.
    ''' </summary>
    Dim _titleText As String, Ceiling As Double, Increment As Double 'Variables and constants related to Panel Object and text list
    ''' <summary>
    ''' _sectionLists(1) holds two elements, indices 0 and 1, allocated when the object is created.
    ''' </summary>
    Dim Cycle As Integer, Delay As Integer, _sectionLists(1) As Reporting2.SectionListType 'Variables and constants related to Panel Object
    Dim Splits As Integer, Merges As Integer, Checkpoint As Integer, Epoch As Integer, Seed As Integer, Limit As Integer, Pivots() As Integer, Tension As Double, _outputMode As Integer 'Variables and constants related to Panel Object
    Dim _scatterPlots() As LegendStructures.ScatterPlotType 'Variables and constants related to Panel Object
    Dim Caption As String, _scatPlotMake As Reporting2.ScatPlotMakeType  'Variables and constants for code that analyzes raw data and draws plots
    Dim CovarianceMatrix(,) As Double, Jacobian(,) As Double 'Variables and constants for code that analyzes raw data and draws plots
    ''' <summary>
    ''' Inside this class an unqualified Format resolves to this String field, not to the Visual
    ''' Basic Format function, so that function must be called as Strings.Format here.
    ''' </summary>
    Dim Format As String, Footer As String 'Variables and constants for code that analyzes raw data and draws plots
    Dim Inset As Double, Hue As Double 'Variables and constants for code that analyzes raw data and draws plots
    Dim Saturation As Double, Brightness As Double, Ramp() As Double, _sumYMatrix(,) As Double 'Variables and constants for code that analyzes raw data and draws plots
    Dim Cutoff As Double, Deltas() As Double, Epsilon As Double 'Variables and constants for code that analyzes raw data and draws plots
    Dim Radius As Double, Angle As Double, Frequency As Double 'Variables and constants for code that analyzes raw data and draws plots
    Dim Damping As Double, _sampleCount As Integer  'Variables and constants for code that analyzes raw data and draws plots
    Dim _sumXMatrix(,) As Double, Key As String 'Variables and constants for code that analyzes raw data and draws plots
    Dim Pitch As Double, Roll As Double, Yaw As Double 'Variables and constants for code that analyzes raw data and draws plots
    Dim _variableCount As Integer, Generation As Integer, Momentum As Double, Friction As Double 'Variables and constants for code that analyzes raw data and draws plots
    Dim Level As Integer, _factors() As Factors.FactorType, Unit As String 'Variables and constants for code that analyzes raw data and draws plots
    Dim _varInfo As AppEnums.VarInfoType, _valueItems() As Values.ValueType, Lower As Double, Upper As Double 'Variables and constants for code that analyzes raw data and draws plots
    Dim _reportLines() As String, Scalar As Double, Bound As Double, Mu As Double 'Variables and constants for code that analyzes raw data and draws plots
    Dim Sigma As Double, Stencil(,) As Double 'Variables and constants for code that analyzes raw data and draws plots
    Dim Cache() As Object, Source As String, _rawValues() As Object 'Variables and constants for code that analyzes raw data and draws plots
    Dim Gains() As Double, Aliases() As String 'Variables and constants for code that analyzes raw data and draws plots
    Dim Errors(,) As Double, Arguments() As Object, Prefix As String 'Variables and constants for code that analyzes raw data and draws plots
    Dim Lengths() As Double, Jitter(,) As Double 'Variables and constants for code that analyzes raw data and draws plots
End Class
End Namespace
