' Holds the builder's private state: indexes, margins, texts, scatter-plot inputs, forest and
' factor data.
Namespace Reporting
Partial Friend NotInheritable Class FactorReportBuilder

#Region "Declarations"
    ''' <summary>
    ''' Integer rather than Boolean, and distinct from _headerWritten declared further down.
    ''' </summary>
    Private _headerWritten2 As Integer
    Private _columnIndex As Integer

    Private _rowIndex As Integer
    Private _reportTitle As String

   'plot stuff
    Private _groupIndexes() As Integer
    ''' <summary>
    ''' This and the other arrays declared without bounds stay Nothing until assigned.
    ''' </summary>
    Private _groupLabels() As String
    Private _isDirty As Boolean
    Private _totalRows As Integer
    ''' <summary>
    ''' Five separate scatter-plot input fields rather than one array.
    ''' </summary>
    Private _firstScatPlotIn As Reporting2.ScatPlotInType
    Private _secondScatPlotIn As Reporting2.ScatPlotInType
    Private _thirdScatPlotIn As Reporting2.ScatPlotInType
    Private _fourthScatPlotIn As Reporting2.ScatPlotInType
    Private _fifthScatPlotIn As Reporting2.ScatPlotInType
    Private _leftMargin As Integer
    Private _interactiveIndex As Integer
    Private _topMargin As Integer
    Private _footerHeight As Integer
    Private _lineSpacing As Integer
    Private _columnWidth As Integer
    Private _pageWidth As Integer
    Private _sectionRows As MetaDataModel.ItemRecord()
    Private _pointCount As Integer
    Private _panelCount As Integer
    Private _forestSubType As ZENDEZO.Enums._ForestSubType
    Private _forestCount As Integer
    Private _weights() As Double
    Private _forestLabels() As String
    Private _forestNotes() As String
    ''' <summary>
    ''' Visual Basic bounds are upper bounds, so this array holds four elements, indices 0 through
    ''' 3.
    ''' </summary>
    Private _rulers(3) As Reporting2.RulerType
    Private _panelObjIndex As Integer
    Private _sectionListCount As Integer
    ''' <summary>
    ''' Upper bound 1 gives two elements, indices 0 and 1.
    ''' </summary>
    Private _sectionLists(1) As Reporting2.SectionListType
    Private _sectionListIndexes() As Integer
    Private _scatterPlots() As LegendStructures.ScatterPlotType
    Private _scatterTitle As String
    Private _scatPlotMaker As Reporting2.ScatPlotMakeType
    Private _headerWritten As Integer
    Private _scatterSettings As Reporting2.AxisInfo
    Private _header As String
    Private _footerText As String
    Private _titleText As String
    Private _subtitleText As String
    Private _captionText As String
    Private _noteText As String
    ''' <summary>
    ''' Typed Object, so it can hold any value or Nothing.
    ''' </summary>
    Private _extraValue As Object
    Private _factorLabel As String
    Private _factorValues() As Double
    Private _factorUnit As String
    ''' <summary>
    ''' Starts at 0.0 until assigned.
    ''' </summary>
    Private _factorScale As Double
    Private _factorNote As String

#End Region

End Class
End Namespace
