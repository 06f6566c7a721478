' Declares only private instance state for a partial, non-inheritable class: numeric and string
' settings, integer selector fields, and arrays and fields of types from other namespaces. Because
' the class is Partial, every part of it shares these fields. None is initialized, so numbers
' start at zero, and strings, unsized arrays and object references start as Nothing.
Namespace Reporting

Partial Friend NotInheritable Class CensorSummaryReport

   ''' <summary>
   ''' Dim at class level makes each field Private. No setter or check exists here, so any range
   ''' rule must be kept by the code that assigns them.
   ''' </summary>
   Dim AxisMinX As Double
   Dim AxisMaxX As Double
   Dim AxisMinY As Double

   Dim AxisMaxY As Double
   Dim TickSpacingX As Double
   Dim TickSpacingY As Double
   Dim MarginLeft As Double
   Dim MarginRight As Double
   Dim MarginTop As Double
   Dim MarginBottom As Double
   Dim LineWidth As Double
   Dim MarkerSize As Double
   Dim FontSize As Double
   Dim LabelOffset As Double
   Dim TitleOffset As Double
   Dim Scale As Double

   Dim PrecisionDigits As Integer

   Dim OriginX As Double
   Dim OriginY As Double
   Dim RangeStart As Double
   Dim RangeEnd As Double
   Dim BarWidth As Double
   Dim BarGap As Double
   Dim PointCount As Integer
   Dim Threshold As Double
   Dim XLabel As String

   Dim SeriesIndex As Integer
   Dim YLabel As String
   Dim Opacity As Double
   Dim Caption As String
   Dim Rotation As Double
   Dim ColumnCount As Integer
   Dim Weight As Double
   Dim Offset As Double
   Dim Intensity As Double
   Dim RowCount As Integer
   Dim FileName As String
   Dim ExportPath As String
   Dim Format As String
   ''' <summary>
   ''' Flags is a 16-bit Short, so it holds only -32768 through 32767, a narrower range than the
   ''' Integer fields around it.
   ''' </summary>
   Dim Flags As Short

   Dim SelectedIndex As Integer
   Dim DefaultIndex As Integer
   Dim Minimum As Double
   Dim Maximum As Double
   ''' <summary>
   ''' Step is a Visual Basic keyword, so the brackets are required to use it as a field name.
   ''' </summary>
   Dim [Step] As Double
   Dim Locale As String
   Dim Precision As Integer
   Dim Columns As Integer

   Dim Rows As Integer
   Dim Layer As Integer
   Dim Group As Integer
   Dim Fraction As Double
   Dim Priority As Integer
   Dim Order As Integer
   Dim Stride As Integer
   Dim Index As Integer
   Dim Slot As Integer
   Dim Code As Integer
   Dim Mode As Integer

   Dim Kind As Integer
   Dim Style As Integer
   Dim Width As Integer
   Dim Height As Integer
   Dim Count As Integer
   Dim Limit As Integer
   Dim Capacity As Integer
   Dim Version As Integer
   Dim Title As String
   Dim Status As Integer
   Dim ValuePrecision As Integer
   Dim ConfidencePercent As String
   Dim VarNameMode As Integer


   ''' <summary>
   ''' These selector fields are Integer rather than Boolean, so they start at 0 and may hold any
   ''' Integer value.
   ''' </summary>
   Dim TransformedScatterWanted As Integer
   Dim PercentilePlotWanted As Integer
   Dim StressPlotWanted As Integer
   Dim RawScatterWanted As Integer
   Dim ResultTableWanted As Integer
   Dim ConfidenceReportWanted As Integer
   Dim ResultsWanted As Integer
   Dim ParameterReportWanted As Integer
   Dim PrintTableWanted As Integer

   Dim SummaryWanted As Integer
   Dim Ratio As Double
   Dim Prefix As String

   Dim Suffix As String
   Dim Separator As String
   Dim LeftIndex As Integer
   Dim RightIndex As Integer
   Dim TopIndex As Integer

   Dim CensorRegion As AnalysisModels.CensorRegType
   Dim ScatterInput As Reporting2.ScatPlotInType
   Dim ScatterPlots As LegendStructures.ScatterPlotType()
   Dim HeSettings As Reporting2.HeType
   ''' <summary>
   ''' Sections(1) is created with each instance as a two-element array, indices 0 and 1.
   ''' </summary>
   Dim Sections(1) As Reporting2.SectionListType
   Dim Values() As Values.ValueType

   Dim CensorRegions() As AnalysisModels.CensorObservation

   Dim Samples() As Double
   ''' <summary>
   ''' Grid and Cube have two and three dimensions but no bounds, so they stay Nothing until ReDim
   ''' sizes them. Indexing them before that raises NullReferenceException.
   ''' </summary>
   Dim Grid(,) As Double
   Dim PrintFormat As MatrixPrintHelpers.MatPrintType
   Dim Coefficients() As Double
   Dim Residuals() As Double
   Dim Estimates() As Double
   Dim ScatterBuilder As Reporting2.ScatPlotMakeType
   Dim PreviewBuilder As Reporting2.ScatPlotMakeType
   ''' <summary>
   ''' _rulers(10) allocates eleven elements, indices 0 through 10, because a Visual Basic array
   ''' bound is the highest index.
   ''' </summary>
   Dim _rulers(10) As Reporting2.RulerType
   Dim Arguments() As Object
   Dim Results() As Object
   Dim Headers() As String
   Dim LinePlotEntries() As ChartParameterTypes.GroupStatistics
   Dim LinePlotParams As ChartParameterTypes.LinePlotParmsType
   Dim Labels() As String
   Dim Cells() As Object

   Dim Factors() As Factors.FactorType
   Dim SecondaryFactors() As Factors.FactorType
   Dim Names() As String
   Dim Notes() As String
   Dim Tags() As String
   Dim Aliases() As String
   Dim Indices() As Integer
   Dim Cube(,,) As Double
   Dim PanelObjects() As Reporting2.PanelObjType
   Dim _panelForm As ZENDEZO.PanelFrm
   Dim Deltas() As Double
   Dim Keys() As String
   Dim Baselines() As Double
   Dim Lengths() As Integer
   Dim Lower() As Double
   Dim Upper() As Double

   Dim Paths() As String
   Dim Seed As Integer

   Dim Repeat As Integer
   Dim Pass As Integer
   Dim Retries As Integer

End Class

End Namespace
