' Holds a large set of private fields that carry measurements, counts, positions, text and
' intermediate grids. The class is Friend and NotInheritable, so only code inside its assembly can
' use it and no subclass can reach or extend these fields. Arrays declared with a bound are
' created with Bound + 1 elements, starting at index 0. Arrays declared with empty parentheses
' stay Nothing until they are dimensioned. Apart from IsPreview, every scalar and structure field
' starts at its type's default: zero, False or Nothing.
Namespace Reporting
Partial Friend NotInheritable Class ReportBuilder3

	
	Private PanelCount As Integer
	
	Private RowCount As Integer
	
	Private Minimum As Double
	
	Private Height As Double
	
	Private SectionCount As Integer
	
	Private BeamCount As Integer
	
	''' <summary>
	''' A bound of 0 gives exactly one element, at index 0, which holds Nothing until it is
	''' assigned.
	''' </summary>
	Private LabelList(0) As String
	
	''' <summary>
	''' A (0, 0) bound gives a 1×1 array with a single cell at (0, 0), initialized to 0.0.
	''' </summary>
	Private LoadMatrix(0, 0) As Double
	
	Private Title As String
	
	Private Median As Double
	
	''' <summary>
	''' A bound of 2 gives three elements, indices 0 to 2, each a default-valued structure.
	''' </summary>
	Private BreakParameters(2) As Reporting2.BreakParmType
	
	''' <summary>
	''' A bound of 10 allocates 11 elements, indices 0 through 10, not 10.
	''' </summary>
	Private Factors(10) As Reporting.Factors.FactorType
	
	''' <summary>
	''' This array is Nothing until it is given a size, so reading its Length or an element before
	''' then throws NullReferenceException.
	''' </summary>
	Private Spacing() As Double
	
	Private GridValues(0, 0) As Object
	
	Private Level As Integer
	
	Private IndexList() As Integer
	
	Private Sequence As Integer
	
	Private ResultGrid(0, 0) As Object
	
	Private Tag As Object
	
	Private Offset As Integer
	
	''' <summary>
	''' The brackets escape the reserved keyword Step so that it can be used as a field name.
	''' </summary>
	Private [Step] As Integer
	
	Private Source As Object
	
	Private PrimaryFactors() As Reporting.Factors.FactorType
	
	Private SecondaryFactors() As Reporting.Factors.FactorType
	
	''' <summary>
	''' Unlike PrimaryFactors and SecondaryFactors, which stay Nothing until sized, this array
	''' exists from construction with three elements.
	''' </summary>
	Private TertiaryFactors(2) As Reporting.Factors.FactorType
	
	Private ColumnCursor As Integer
	
	Private MaxIndex As Integer
	
	Private Ratio As Double
	
	''' <summary>
	''' A bound of 3 gives four entries, indices 0 to 3.
	''' </summary>
	Private Entries(3) As AgreementStatistics.PanelEntry
	
	Private Order As Integer
	
	Private Load As Double
	
	Private Revision As Integer
	
	Private Remarks As String
	
	Private Flags As Integer
	
	Private LowerQuartile As Double
	
	Private Margin As Double
	
	Private Depth As Double
	
	Private Tolerance As Double
	
	Private Elevation As Double
	
	Private Span As Double
	
	Private Pressure As Double
	
	Private Mode As Integer
	
	Private Notes As String
	
	Private Cells(0, 0) As Object
	
	Private Code As Integer
	
	Private Owner As Object
	
	Private DecimalPlaces As Integer
	
	Private Name As String
	
	Private Force As Double
	
	Private Moment As Double
	
	Private Stress As Double
	
	Private Strain As Double
	
	''' <summary>
	''' A bound of 8 gives nine slots, each Nothing until assigned.
	''' </summary>
	Private Names(8) As String
	
	Private Index As Integer
	
	Private Spec As Values.DataKind
	
	Private Payload As Object
	
	Private Area As Double
	
	Private Inertia As Double
	
	Private Count As Integer
	
	Private Total As Integer
	
	Private Weight As Double
	
	Private Profile As Calculation.ResultRecord
	
	Private Clearance As Double
	
	Private Rows As Integer
	
	Private Columns As Integer
	
	Private Phase As Integer
	
	Private Coefficient As Double
	
	Private Label As String
	
	Private Stiffness As Double
	
	Private Group As Integer
	
	Private Distance As Double
	
	Private Description As String
	
	Private HeKind As Reporting2.HeType
	
	Private Position As Integer
	
	Private ColumnIndex As Integer
	
	Private Quantity As Integer
	
	Private Priority As Integer
	
	Private PrimaryBoundary As AgreementStatistics.KappaResult
	
	Private SecondaryBoundary As AgreementStatistics.KappaResult
	
	Private TertiaryBoundary As AgreementStatistics.KappaResult
	
	Private IsEnabled As Boolean
	
	Private Ordinal As Integer
	
	Private Matrix(0, 0) As Object
	
	Private Rank As Integer
	
	Private Section As Integer
	
	Private Material As ResultHolder.ResultSet
	
	Private Materials(3) As ResultHolder.Outcome
	
	Private IsLocked As Boolean
	
	Private Factor As Double
	
	Private Length As Double
	
	Private Mass As Double
	
	Private Velocity As Double
	
	Private Iterations As Integer
	
	Private Resistance As Double
	
	Private Grade As Integer
	
	Private Unit As String
	
	Private MatPrint As MatrixPrintHelpers.MatPrintType
	
	Private MatPrintExtra As MatrixPrintHelpers.MatPrintExtraType
	
	Private Dimension As Double
	
	Private Version As Integer
	
	Private Tags(0) As String
	
	Private Coordinates(0, 0) As Double
	
	Private Left As Integer
	
	Private ColumnStep As Integer
	
	Private Angle As Double
	
	Private Top As Integer
	
	Private Bottom As Integer
	
	Private AxisX As Integer
	
	Private AxisY As Integer
	
	Private CellTotal As Integer
	
	Private _columnCount As Integer
	
	Private Gauge As Integer
	
	Private Pitch As Integer
	
	Private Cover As Integer
	
	''' <summary>
	''' Three integer slots, indices 0 to 2, each starting at 0.
	''' </summary>
	Private Bars(2) As Integer
	
	Private Lap As Integer
	
	Private Anchor As Integer
	
	Private _rowCount As Integer
	
	Private Spacer As Integer
	
	Private LastColumn As Integer
	
	Private LastRow As Integer
	
	Private FirstRowOffset As Integer
	
	Private Bay As Integer
	
	Private Floor As Integer
	
	Private Mean As Double
	
	Private Interval As Integer
	
	Private CurrentRow As Integer
	
	Private Gain As Double
	
	Private Lag As Integer
	
	Private Bias As Double
	
	Private Bulk As Double
	
	Private Shift As Integer
	
	Private Cycle As Integer
	
	Private Cohort As Integer
	
	Private Stage As Integer
	
	Private Pass As Integer
	
	Private Reduction As Double
	
	Private Extent As Integer
	
	Private Headers() As String
	
	Private _rulers() As Reporting2.RulerType
	
	Private Precision As Integer
	
	Private Decimals As Integer
	
	Private SectionLists(1) As Reporting2.SectionListType
	
	Private Curvature As Double
	
	Private Sheet As Integer
	
	Private Column As Integer
	
	Private Line As Integer
	
	Private Block As Integer
	
	Private Segment As Integer
	
	Private Panel As Integer
	
	Private Node As Integer
	
	Private Element As Integer
	
	Private Joint As Integer
	
	Private Member As Integer
	
	Private Support As Integer
	
	Private Connection As Integer
	
	Private Anchorage As Integer
	
	Private Plate As Integer
	
	Private Web As Integer
	
	Private Flange As Integer
	
	Private Rib As Integer
	
	Private Hole As Integer
	
	''' <summary>
	''' A bound of 8 gives nine elements, indices 0 to 8. Steps, Nodes and Elements below have the
	''' same bound, so a loop from 0 to 8 stays inside all four arrays.
	''' </summary>
	Private HoleIndices(8) As Integer
	
	Private Steps(8) As Integer
	
	Private Nodes(8) As Integer
	
	Private Elements(8) As Integer
	
	''' <summary>
	''' This array is Nothing until it is dimensioned, like the other arrays declared without a
	''' bound.
	''' </summary>
	Private Zones() As Integer
	
	Private ScatterPlots() As LegendStructures.ScatterPlotType
	
	Private Xpos As Integer
	
	Private FirstColumnIndex As Integer
	
	Private FirstRowIndex As Integer
	
	''' <summary>
	''' Short is 16-bit, so values outside -32768 to 32767 raise OverflowException on a checked
	''' conversion.
	''' </summary>
	Private Tier As Short
	
	Private Fraction As Double
	
	Private Ceiling As Double
	
	Private RowSpans() As Integer
	
	Private BatchCount As Integer
	
	Private Modulus As Double
	
	Private Vector() As Double
	
	Private Samples() As Double
	
	Private Counts() As Integer
	
	Private Capacity As Integer
	
	Private Temperature As Double
	
	Private Humidity As Double
	
	Private Layout As Reporting2.AxisInfo
	
	Private WindLoad As Double
	
	Private Snow As Double
	
	Private Seismic As Double
	
	Private Live As Double
	
	Private Bin As Integer
	
	Private Sigma As Double
	
	Private Tau As Double
	
	Private Alpha As Double
	
	Private Value As Values.ValueType
	
	''' <summary>
	''' A bound of 3 gives four caption strings, indices 0 to 3.
	''' </summary>
	Private Captions(3) As String
	
	Private Readings() As Double
	
	Private Beta As Double
	
	Private Phases As Integer
	
	Private Gamma As Double
	
	Private Comment As String
	
	Private Delta As Double
	
	Private FooterText As String
	
	Private Distribution() As Double
	
	Private PanelObjects() As Reporting2.PanelObjType
	
	Private Panel2 As ZENDEZO.PanelFrm
	
	''' <summary>
	''' A bound of 5 gives six Object slots, indices 0 to 5.
	''' </summary>
	Private Items(5) As Object
	
	Private Context As Object
	
	Private _threshold As Double
	
	Private BoxPlot As LegendDrawing.BoxPlotInStructure
	
	''' <summary>
	''' This is the only field with an initializer. It is True on every new instance and stays True
	''' until something assigns False.
	''' </summary>
	Private IsPreview As Boolean = True
	
	Private Path As String
	
	Private _sheetName As String
	
	Private Header As String
	
	Private CaptionSuffix As String
	
	Private Heading As String
	
	Private Subtitle As String
	
	Private Summary As String
	
	Private Footnote As String
	
	Private Proportion As Double
	
	Private SectionInfo As SectionInfoType
	
	Private Serial As Integer
	
	Private Checksum As Integer
End Class
End Namespace
