Imports TXTextControl.DocumentServer
Imports GrapeCity.Spreadsheet

Namespace Reporting
Partial Friend NotInheritable Class ChartCalculator

#Region "BoxPlot Global Variable Declarations"

    ''' <summary>
    ''' Class-level Dim declarations are Private instance fields. Every file of this Partial class
    ''' shares them, and each ChartCalculator instance keeps its own copy. Numeric fields start at 0
    ''' and String fields start at Nothing until something assigns them.
    ''' </summary>
    Dim RowCount As Integer '- Number of Data Columns
    Dim ColumnCount As Integer '- Number of Data Rows
    Dim Precision As Integer '- Y Variable Column # in Data
    Dim MarginLeft As Integer '- X Variable Column # in Data
    Dim MarginRight As Integer '- C Variable Column # in Data
    Dim MarginTop As Integer '- Label Column # in Data
    Dim Title As String '- Current Database Filename
    Dim XMinimum As Double '- BWLF 
    Dim LineWidth As Integer '- BWLF Flag 
    Dim XMaximum As Double '- BWUF 
    Dim FontSize As Integer '- BWUF Flag 
    Dim XAxisLabel As String '- BWLF Default
    Dim TickCount As Integer '- BWLF Update Flag
    Dim YAxisLabel As String '- BWUF Default
    Dim Offset As Integer '- BWUF Update Flag
    Dim FooterText As String '- BWLF in 
    Dim CurrentChar As String '- The model-string character being read
    Dim FormatText As String '- Features Default
    Dim TotalRows As Integer '- Number of non-empty data rows
    Dim ModelChoice As Integer '- Panel object 131: 0=all terms, 1=the second term set, else the typed model
    ''' <summary>
    ''' A Short holds -32768 to 32767. A Boolean True converted into it becomes -1, not 1, so
    ''' compare against True or nonzero rather than 1.
    ''' </summary>
    Dim StyleCode As Short '- TRUE if Printing
    Dim GridDensity As Integer '- # of Rows to Print
    Dim Decimals As Integer '- NumF # of Decimals
    Dim LegendText As String '- Y Header for Printing
    Dim IndexOffset As Integer '- # Rows of Results
    Dim SeriesName As String '- Title forBox Plot
    Dim XValues() As Double '- Style Template data
    Dim YValues() As Double '- Style Template data
    Dim Caption As String '- BWLF in 
    Dim PointCount As Integer '- Columns to Print
    Dim HeightPixels As Integer '- BWLF Flag
    Dim WidthPixels As Integer '- BWUF Flag
    Dim Subtitle As String '- Y Header for Printing
    Dim BarCount As Integer '- TRUE if Printing
    Dim ReferenceLine As Integer '- NumF # of Decimals
    Dim ExportPath As String '-Title for Box Plot
    Dim Anchor As Integer '-Y Variable Column #
    Dim Remark As String '-Name of of Y Variable
    Dim Category As Integer '-X Variable Column #
    Dim CharIndex As Integer '-C Variable Column #
    Dim CurrentTerm As String '- The term name being read or matched
    Dim Index As Integer '-Label Column #
    Dim BaseLimit As Integer '-Symbol Legend Token
    Dim Opacity As Integer '-Size Legend Token
    Dim CellPosition As Integer '-Position of an off-diagonal element in the stored triangle
    Dim CellRecord As Integer '-Record of an off-diagonal element in the stored triangle
    Dim NextCoefficient As Integer '-First coefficient after the one being solved
    Dim RhsPosition As Integer '-Position of the right-hand-side element
    Dim RhsRecord As Integer '-Record of the right-hand-side element
    Dim PivotPosition As Integer '-Position of the pivot element
    Dim PivotRecord As Integer '-Record of the pivot element
    Dim FixedFactorCount As Integer '- Number of fixed factors, the extra factor included
    Dim Threshold As Double '- Y Min 
    Dim Position As Integer '- Y Min Flag
    Dim Style As Integer '- Maximum number of points 
    Dim Weight As Double '-Grid Tics 
    Dim Ratio As Double '-Y Major Grid Text
    Dim Tolerance As Double '-Y Major Grid Symbol
    Dim Columns As Integer '-CR on Grid Value
    Dim Minimum As Double '-Y Minor Grid Text
    Dim Steps As Integer '-CR on minor grid
    Dim Multiplier As Double '-Y Minor Grid Symbol
    Dim Repeat As Integer '-Y Display Option (Text, Symbol, Both)
    Dim Sequence As Integer '-Text Levels
    Dim Resolution As Integer '-Y Number of Ticks (In-Text List)
    Dim Baseline As Double '-Y Number of Ticks (In-Text List)
    Dim Dimension As Integer '-Ticks to Left Flag
    Dim Selected As Integer '-Ticks to Right Flag
    Dim Visible As Integer '-TED Color
    Dim IncludedCount As Integer '- Number of terms the model string includes
    Dim Locked As Integer '-Major Ticks to Left Flag
    Dim Width As Integer '-Major Ticks to Right Flag
    Dim Height As Integer '-Y Line Style
    Dim CoefficientCount As Integer '-Number of coefficients solved for (_sampleSize - 1)
    Dim Priority As Integer '-Minor Ticks Flag
    Dim Version As Integer '-X Line Styles
    Dim Kind As Integer '-Grid (for resetting)
    Dim Slope As Double '-X Minimum 
    Dim Intercept As Double '-X Maximum 
    Dim Residue As Integer '-X AutoSpace 
    Dim Marker As Integer '-X Drawing Orientation
    Dim LetterIndex As Integer '-X Centering
    Dim Brush As Integer '-X Decimals
    Dim Product As Double '- BWUF 
    Dim Phase As Integer '- BWUF Flag 
    Dim Cursor As Integer '-X Grid rotation
    Dim Gap As Integer '-X Axis TED Formatting
    Dim Bin As Integer '-X Axis TED Background Formatting
    Dim InnerIndex As Integer '- Y Format
    Dim Layer As Integer '-X Number of Ticks (In-Text List)
    Dim Section As Integer '-X user defined grid
    Dim Axis As Integer '-Y user defined grid
    Dim Cell As Integer '-X Text Levels
    Dim Row As Integer '-X Display Option (Text, Symbol, Both)
    Dim Column As Integer '-Y Number of Ticks (In-Text Flag)
    Dim ObsCount As Integer '- Last data row read
    Dim FirstObs As Integer '- First data row read
    Dim Border As Integer '-Y Decimals
    Dim Fill As Integer '- Vertical Reference Line Column
    Dim Outline As Integer '- Label Reference Line Column
    Dim Shadow As Integer '- Symbol Reference Line Column
    Dim Glow As Integer '- Configuration Column
    Dim Bold As Integer '- Color Column
    Dim Italic As Integer '- Texture Column
    Dim Underline As Integer '-Configure Style Check
    Dim Strike As Integer '-Color Grid Start Columns
    Dim Hatch As Integer '-Column for Data in Result
    Dim Dash As Integer '-Display Row Variable
    Dim _errorMessage As String '-Default Data Spacing
    Dim _sampleSize As Integer '-Apply Data Spacing
    Dim RelationIndex As Integer '-Width of X Data
    Dim _selectedTotal As Integer '-Label for Plot
    Dim CrossTabReportWanted As Integer '- Panel object 26: nonzero writes the cross-tab report
    Dim DescriptiveReportWanted As Integer '- Panel object 25: nonzero writes the descriptive report
    Dim ResidualReportWanted As Integer '- Panel object 24: nonzero writes the residual report
    Dim MainEffectsReportWanted As Integer '- Panel object 23: nonzero writes the main-effects report
    Dim InteractionReportWanted As Integer '- Panel object 78: nonzero writes the interaction report
    Dim PowerWanted As Integer '- Panel object 120: nonzero shows power in the interaction report
    Dim ReportWanted As Integer '- Panel object 77: nonzero writes the rows report
    Dim Tally As Integer '-Plot Color for Text/Label
    Dim Mark As Integer '-Plot Symbol for Label/Text
    Dim PictureCount As Integer '- Number of plot entries in Headers
    Dim FooterCount As Integer '- Number of Footers entries ahead of the prefixes
    Dim PrefixCount As Integer '- Number of Prefixes entries
    Dim SuffixCount As Integer '- Number of Suffixes entries
    Dim Lookup As Integer '-Plot Font for Text
    Dim Gain As Integer '-Offset Distance
    Dim ExtraFactor As Integer '- Number of the extra fixed factor, one past the last factor
    Dim TermListOnly As Integer '- Panel object 133: 1 lists the terms instead of running
    Dim ModelString As String '- The model's term list
    Dim ResponseIndex As Integer '- The response being analysed
    Dim TitlesWritten As Integer '- 1 once InitializeText has set the report title
    Dim Brightness As Integer '-Sub-Title1 Font Color
    Dim ResponseCount As Integer '- Number of response variables parsed from panel object 1
    Dim ValueLabelMode As Integer '- Value label display mode
    Dim ChartKind As Reporting2.HeType
    Dim SourceRange As Factors.SeriesStatistics
    Dim ScatterInput As Reporting2.ScatPlotInType
    Dim ScatterPlots() As LegendStructures.ScatterPlotType
    ''' <summary>
    ''' VB array bounds give the upper index, so Sections(1) holds two entries, indices 0 and 1.
    ''' Loop to UBound rather than to the declared count.
    ''' </summary>
    Dim Sections(1) As Reporting2.SectionListType
    ''' <summary>
    ''' Arrays declared without bounds stay Nothing until a ReDim allocates them. Indexing them or
    ''' calling UBound on them before that throws.
    ''' </summary>
    Dim Values() As Values.ValueType
    Dim ColorScheme As ResultHolder.ResultSet
    Dim AxisSetup As Factors.AnalysisOptions
    Dim Names() As String
    ''' <summary>
    ''' Payload, Source and Context accept any value. Value types are boxed when stored here, and
    ''' the real type has to be cast back before use.
    ''' </summary>
    Dim Payload As Object
    Dim Source As Object
    Dim Items() As Factors.CrossTabData
    Dim Entries() As Factors.SummaryStatistics
    Dim Samples() As Double
    Dim Indices() As Integer
    Dim Orders() As Integer
    Dim Factors() As Factors.FactorType
    ''' <summary>
    ''' Twelve slots, indices 0 through 11, exist as soon as the instance is created. A ReDim
    ''' without Preserve would replace them with fresh defaults.
    ''' </summary>
    Dim FactorKinds(11) As Factors.FactorType
    Dim FactorBase() As Integer
    Dim ExponentRow() As Integer
    Dim Rank() As Integer
    Dim Heights() As Integer
    Dim FixedFactors() As Integer
    Dim TickPositions() As Integer
    Dim ColorIndices() As Integer
    Dim Flags() As Integer
    Dim Counts() As Integer
    Dim Totals() As Integer
    Dim LowerBounds() As Double
    Dim Solution() As Double
    Dim _wasIncluded() As Integer
    Dim _includeFlags() As Integer
    Dim TermNames(,) As String
    Dim CellCodes(,) As Integer
    Dim Ordinals() As Integer
    Dim Numbers() As Integer
    Dim TermDF() As Integer
    Dim Codes() As Integer
    Dim MatrixValues(,) As Object
    Dim LabelNames() As String
    Dim TableValues(,) As Object
    Dim Tokens() As Object
    Dim Records() As Object
    Dim WeightVector() As Double
    Dim Frequencies() As Integer
    Dim TermSS() As Double
    Dim Aliases() As String
    ''' <summary>
    ''' Fourteen RulerType entries, indices 0 through 13, allocated with the instance.
    ''' </summary>
    Dim _rulers(13) As Reporting2.RulerType
    Dim ScatterBuilder As Reporting2.ScatPlotMakeType
    ''' <summary>
    ''' Headers, Footers, Prefixes and Suffixes each start with a single slot at index 0. UBound
    ''' returns 0, not -1, until they are resized, so an empty list cannot be told apart by bounds
    ''' alone.
    ''' </summary>
    Dim Headers(0) As String
    Dim Footers(0) As String
    Dim Prefixes(0) As String
    Dim Suffixes(0) As String
    Dim _panelObjects() As Reporting2.PanelObjType
    ''' <summary>
    ''' This form reference stays Nothing until assigned, so any use before that raises a
    ''' NullReferenceException.
    ''' </summary>
    Dim _panelForm As ZENDEZO.PanelFrm
    Dim _weights() As Double
    Dim Exponents() As Double
    Dim Percentiles() As Integer
    Dim Matrix2(,) As Double
    Dim CovarianceMatrix(,) As Double
    Dim Matrix(,) As Double
    Dim Buckets() As Integer
    Dim Bins() As Integer
    Dim Histogram() As Integer
    Dim Ticks() As Integer
    Dim Column2() As Double
    Dim Marks() As Integer
    Dim Pivots() As Integer
    Dim Context As Object
    Dim Seed As Integer
    Dim Generation As Integer
    Dim BoxPlotInput As LegendDrawing.BoxPlotInStructure
    Dim Quantity As Integer '-Message screen type  0-Warning 1-Error
    Dim _decimalFormat As Reporting2.DecimalFormatType '- Y Format
#End Region

End Class
End Namespace
