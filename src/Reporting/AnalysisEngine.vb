Namespace Reporting
Partial Friend NotInheritable Class AnalysisEngine
#Region "Variable Definitions"


	'Stored Between Sessions and Used to Restore the Procedure to the State It Was in When It Was Unloaded.
	'---------------------------------------------
    Private Probability As Double
    ''' <summary>
    ''' Like every field here, these Doubles start at 0.0 in a new instance, so any read made before
    ''' the saved values are put back sees zero.
    ''' </summary>
    Private LevelCount As Double
    Private Ratio As Double
    Private Total As Double
    Private Scale As Double
    Private Value As Double
	'---------------------------------------------

	'Variables for Storing Report Setup Information
	'---------------------------------------------
	'Basic Tab
    Private RowStart As Integer 'Window Title Bar
    ''' <summary>
    ''' Integer fields default to 0, so until setup values are assigned, each of these show flags
    ''' reads as No.
    ''' </summary>
    Private CellCount As Integer 'Show Variable Name.  0=No, 1=Yes.
    Private MaxLevel As Integer 'Show Variable Label.  0=No, 1=Yes.
    Private MaxVarNo As Integer 'Show Variable Value.  0=No, 1=Yes.
    Private ColumnCount As Integer 'Show Column Label.  0=No, 1=Yes.
	'---------------------------------------------
	'Report Definition Tab
    Private FormatString As String 'Variables
    Private Weight As Double 'The Probability Value to Remove.
    Private SampleIndex As Integer '0=Remove Above, 1=Remove Below.
    Private Offset As Double 'The Alpha (for the Confidence Limits)
    Private Label As String 'Y Variable.
    Private MinLevel As Integer 'X's are Numeric.  0=No, 1=Yes.
    Private Caption As String 'X Variables.
	Private RecordCount As Integer 'Weight Variable
	Private Heading As String 'Filter
    Private CurrentToken As String
    Private Remark As String 'Box-Cox
    Private AlphaText As String 'The significance level formatted for the footnotes.
    Private Alpha As Double 'Significance level (panel object 73).

    Private TotalRows As Integer 'Line Color (used for outliers and residual line).
    Private ValuePrecision As Integer 'Precision of the written values: 0 (Double) or 2 (Single).
	'---------------------------------------------
    Private ModelChoice As Integer 'Panel object 131: 0=all terms, 1-4=terms up to that many factors, else the typed model.
    Private Footer As String
    Private Note As String
    Private Index As Integer 'Highlight
	'---------------------------------------------
	'Format Tab
    Private Comment As String 'Report Option Variables
    Private SeriesCount As Integer 'The Number of Decimals in the Percentiles
    'Three Lowest Outliers Color.  Three Highest Outliers Color. Special Font Color.
    'Box Color.  Lower Outer, Upper Outer, Lower Inner and Upper Inner Fence Color.
    'Odd Subsection Shading Color. Even Subsection Shading Color.
    Private Rank As Integer
    Private Iteration As Integer 'Lower Inner, Upper Inner, Lower Outer, and Upper Outer Fence Style, Width, and Color, LOWI, HIGI, LOWO, HIGO, MEAN
    Private Header As String '4 Mean Line Styles ('Confidence Limits Line Style', 'Prediction Limits Line Style','Regression Line Style', 'Tolerance Limits Line Style', 'Tolerance Limit Statistic Line Style')
    '4 Mean Line Widths.
    '4 Mean Line Outline Thicknesses.
    '4 Mean Line Outline Colors.
    '4 Mean Line Fill Colors.
    Private Degree As Integer 'Regression Line Style, Width, and Color
	'---------------------------------------------

	'Variables for Storing Plot Setup Information
	'---------------------------------------------
	'Text
    Private Keyword As String 'Array to hold the text for the textboxes located on the Text tab.  ' 0=Horizontal Axis Title, 1=Vertical Axis Title, 2=Histogram Graph Title
    Private Code As Integer 'Text Fonts Horizontal Axis Title, Horizontal Axis Label, Horizontal Axis Numbers, Vertical Axis Title, Vertical Axis Label, Vertical Axis Numbers, Graph Title, and Legend Title
    ''' <summary>
    ''' Being a Short, this holds only -32768 to 32767; a larger value assigned to it raises an
    ''' overflow error instead of being stored.
    ''' </summary>
    Private Flags As Short
    Private Width As Integer
    Private Height As Integer
    Private ColumnNo As Integer
    Private RowNo As Integer
    '---------------------------------------------

	'Axis Tab
    Private CharPos As Integer
    Private Word As String
	Private ParamCount As Integer
	Private Combinations As Integer
    Private StartIndex As Integer
    '---------------------------------------------

	'Fonts Tab
    Private SubCol As Integer 'Font Variables.  Setup to 133 Elements to Allow for Easy Control of Font Size with a Scroll Bar.
    Private SubRow As Integer
    Private NextRow As Integer
    Private PivotCol As Integer
    Private PivotRow As Integer
    Private PivotDiag As Integer
    Private ColIndex2 As Integer
    '---------------------------------------------

	'Legend Tab
    Private TotalSS As Double 'Total sum of squares.
    Private FixedFactorCount As Integer 'Number of fixed factors, the extra factor included.
    Private Difference As Double 'Omega Values and Alphas
    Private WordLen As Integer 'Alphas.
    Private FoundFlag As Integer
    '---------------------------------------------

	'Variables for Storing Computed Results

	'Other Variables
	'---------------------------------------------
    Private PreviousValue As Double 'Significance Level
    Private SumSquares As Double 'A Work Value.
    Private Mean As Double 'A Work Value.
    Private LevelIdx As Integer 'A Counter.
    Private WeightedSum As Double 'A Work Value.
    Private NonZeroCount As Integer 'A Counter.
    Private TotalSum As Double 'A Work Value.
    Private ColumnsIdx As Integer 'A Counter.
    Private Pos As Integer 'A Counter.
    Private Pos2 As Integer 'Esimable Variable
	Private CellProduct As Double 'REAL Residual Size, like .01
	Private LevelMax As Integer 'A Counter.
	''' <summary>
	''' The brackets are needed because Step is a Visual Basic keyword; code in this class must also
	''' write it as [Step] to use the field.
	''' </summary>
	Private [Step] As Integer 'A Counter.
    Private IncludedCount As Integer 'Number of terms the model string includes.
    Private RowIndex As Integer 'Levels Cannot Be Counted.
    Private StartRow2 As Integer 'Levels Cannot Be Counted.
	''' <summary>
	''' Inside this class, an unqualified Cursor means this Integer field and not the Windows Forms
	''' Cursor type, so the type must be written with its namespace here.
	''' </summary>
	Private Cursor As Integer 'Levels Cannot Be Counted.
	Private Counter As Integer 'Levels Cannot Be Counted.
    Private LastIndex As Integer 'A Counter.
    Private ColIdx As Integer 'A Counter.
    Private RowIdx As Integer 'Interaction Number.
    Private ScanRow As Integer 'A Counter.
    Private Scalar As Double 'Row Weight.
	Private Sign As Double 'Sum of Weights.
    Private Remainder As Integer 'A Column Number (Y or X).
    Private Divisor As Integer 'A Column Number  (Y or X).
    Private Code2 As Integer 'Number of Y Values in a Plot.
	Private CharIndex As Integer 'A Counter.
    Private Numerator As Integer 'Item of Interested 1-6.
    Private Term As Double 'A Work Value.
    Private ColLevel As Integer 'An Average Counter.
    Private WordLength As Integer 'A Column Number (Y or X).
    Private Position As Integer 'Number of Y variables in a plot.
    Private Target As Integer 'Plot counter.
    Private Group As Integer 'Row Counter.
    Private K As Integer 'The Row Type:  Normal, Box-Cox, Grouping Frequency.
	Private Status As Integer '            101 - Treatment Mean
	Private VarCount As Integer '            102 - Standard Deviation
    Private ObsCount As Integer '            103 - Frequency
    Private FirstObs As Integer '            104 - Standard Error
    Private ObsIdx As Integer '            105 - Treatment Mean Group
    Private NonZeroTotal As Integer '            106 - Pct Covered
    Private NumCols As Integer '            107 - Training CL Upper Pr
    Private NumRows As Integer '            108 - Training CL Lower Pr
    Private ColFinal As Integer '            109 - Count
	Private RowFinal As Integer 'Full Residual Count
    Private ErrorMessage As String 'X Item
    Private N As Integer 'Linear Flag.  1=Linear, 0=Nonlinear
    ''' <summary>
    ''' The brackets are needed because Loop is a Visual Basic keyword; uses of the field must keep
    ''' them.
    ''' </summary>
    Private [Loop] As Integer 'Zero Variance X Elimination Count
	Private TermColumnCount As Integer 'Design columns of the included terms (sum of their TermDF).
	Private Offset2 As Integer 'The Listing Report Java Code Number
	Private PictureCount As Integer 'Number of plot entries in Headers.
	Private FooterCount As Integer 'Number of Footers entries ahead of the captions.
	Private CaptionCount As Integer 'Number of Captions entries.
    Private ErrorMeanSquare As Double 'Error mean square: ErrorSS over the error degrees of freedom.
    Private ErrorSS As Double 'Error sum of squares.
    Private ReportWanted As Integer 'Panel object 77: nonzero writes the report.
    Private PlotsWanted As Integer 'Panel object 81: nonzero makes the plots.
    Private EstimatesWanted As Integer 'Panel object 80: nonzero writes the estimates.
	Private ErrorTerm As Integer 'Index of the error row, one past the last term.
	Private ExtraFactor As Integer 'Number of the extra fixed factor, one past the last factor.
    Private TermListOnly As Integer 'Panel object 133: 1 lists the terms instead of running.
	Private ModelString As String 'The model's term list.
	Private ResponseIndex As Integer 'Y Increment for the Laak Matrix Row
	Private TitlesWritten As Integer '1 once SetTitles has set the report titles.
	'(Y is progressed only for those variables actually used in the equation, those above it are skipped).
    Private ColumnPos As Integer '0=X is GOOD, 7=X is BAD due to zero variance
    Private ResponseCount As Integer 'Number of response variables parsed from panel object 1
    Private ValueLabelMode As Integer
    Private VarNameMode As Integer
    Private TableWanted As Integer

	'Objects
    Private HeSetting As Reporting2.HeType
    Private ScatterInput As Reporting2.ScatPlotInType
    ''' <summary>
    ''' A bound of 1 gives two elements, indices 0 and 1, created with the instance; index 2 or
    ''' higher raises IndexOutOfRangeException.
    ''' </summary>
    Private Sections(1) As Reporting2.SectionListType 'Header and Footers
    Private CellValues() As Reporting.Values.ValueType 'Listing Scales
    Private Stats As ResultHolder.ResultSet
    'WORKING VARIABLES
    Private Sink As Object 'Workspace
    Private Data As Reporting.Factors.AnalysisOptions 'SSD Workspace
    ''' <summary>
    ''' Arrays declared with empty parentheses are Nothing until ReDim sizes them; reading Length or
    ''' any element before that raises NullReferenceException.
    ''' </summary>
    Private VarNames() As String 'X variable names
    Private Factors() As Reporting.Factors.FactorType 'Used to Store Factor Information.
    Private Coefficients() As Double '"X" Workspace - contains the design values
    '(X/W) -contains row weights applied to each row
    Private ScratchObj As Object 'Y, Yp, Ypstdev, Pctcovered, UT,LT
    Private Scratch1() As Double 'Vector (RROW)
    Private ColumnNumbers() As Integer 'Column numbers parsed from the panel (responses, then factors)
    Private IsRequired() As Integer 'Names the 11 Values stored in the Sy array.
    Private Responses() As Reporting.Factors.FactorType 'A factor matrix, same size as X.
    ''' <summary>
    ''' A bound of 11 gives twelve elements, indices 0 to 11, not eleven.
    ''' </summary>
    Private Variables(11) As Reporting.Factors.FactorType
    Private LevelsPerFactor() As Integer '(Vector DF)
    Private Levels2() As Integer '(Vector First)
    Private Mapping() As Integer 'An index vector (indexes the esimable columns of X)
    Private Reverse() As Integer 'A column index vector
    Private FixedFactors() As Integer 'Numbers of the fixed factors.
    Private CharCodes() As Integer 'Finds the first non-zero column of X for the selected row. Used when W(ROW) = 0.
    Private Exponents() As Integer ':Used to Store the Unscaled Matrix's for Descriptive Stat's
    Private Links() As Integer '(For Storing the Format that Each X Elements has Coming in.
	Private Active() As Integer 'No Rows are used to estimate the X
	Private Polynomial() As Integer 'A flag that says which residuals were too small or zero and were thus not generated
    Private Observed() As Double 'Score limits
    Private Expected() As Double 'Predicted variance
    Private UsedFlags() As Integer 'Used for Creating the Search Tree Information
    Private Included() As Integer 'Array Pointers
    ''' <summary>
    ''' Two-dimensional arrays declared this way are Nothing until ReDim gives both bounds, and
    ''' ReDim Preserve may change only the last dimension.
    ''' </summary>
    Private TermNames(,) As String 'Term names, one letter per factor in the term.
    Private Grid(,) As Integer 'Indexes the entire design matrix
    Private Exponents2() As Integer 'Returns indexes of the best mrx0 possible indexes
    Private Shape() As Integer 'A Variable Name Record
    Private TermDF() As Integer 'Degrees of freedom (design columns) of each term.
    Private Degrees() As Integer
    Private Cells(,) As Object 'Holds the Output Values to be Printed.
    Private Messages() As String 'Holds the Formats to be used when Printing
    Private RawCells(,) As Object 'A Single Graph Array
    Private Values() As Object 'Holds the Output Values to be Printed.
    Private ColumnValues() As Object 'Used to Store the LABEL Column from the Insert Variable.
    Private Stdev() As Double
    Private Order() As Integer
    Private TermSS() As Double
    Private ErrorTexts() As String
    Private Plots() As LegendStructures.ScatterPlotType
    ''' <summary>
    ''' A bound of 11 gives twelve elements, indices 0 to 11.
    ''' </summary>
    Private Rulers(11) As Reporting2.RulerType
    Private PlotBuilder As Reporting2.ScatPlotMakeType
    ''' <summary>
    ''' A bound of 0 gives exactly one element, at index 0; adding more lines needs ReDim Preserve
    ''' first.
    ''' </summary>
    Private Headers(0) As String
    ''' <summary>
    ''' A bound of 0 gives one element, at index 0.
    ''' </summary>
    Private Footers(0) As String
    ''' <summary>
    ''' A bound of 0 gives one element, at index 0.
    ''' </summary>
    Private Captions(0) As String
    Private PanelObjects() As Reporting2.PanelObjType
    Private ColumnSums() As Double
    Private Flags2() As Integer
    ''' <summary>
    ''' Matrix, MatrixB and MatrixC are separate arrays; assigning one to another copies only the
    ''' reference, so both names then share the same storage.
    ''' </summary>
    Private Matrix(,) As Double
    Private MatrixB(,) As Double
    Private MatrixC(,) As Double
    Private Vector() As Double
    Private Panel As ZENDEZO.PanelFrm
	Private ExtraCount As Integer
    Private PrintCount As Integer
    Private BoxPlotInput As LegendDrawing.BoxPlotInStructure
	Private ShrinkYAxis As Integer
    ''' <summary>
    ''' A Boolean field starts as False in each new instance.
    ''' </summary>
    Private IsUnfixed As Boolean
    ''' <summary>
    ''' Within this class, an unqualified Format means this field, so the Visual Basic Format
    ''' function has to be called as Strings.Format here.
    ''' </summary>
    Private Format As Reporting2.DecimalFormatType
    Private PowerWanted As Integer
#End Region
End Class
End Namespace
