' Declares the private state of a non-inheritable report builder: integer layout, paging and
' counter values, ruler and section arrays alongside count fields, regression and plot settings,
' two arrays of plot sources and four arrays of plot text. Option Explicit On makes any undeclared
' variable a compile error.
Option Explicit On

Namespace Reporting
Partial Friend NotInheritable Class DemingReportBuilder

    Private _cellAlignment As Integer
    Private _errorMessage As String

    Private _parentPanel As ZENDEZO.PanelFrm
    Private _htmlReportState As Reporting2.HeType

    Private _totalRows As Integer
    Private _marginTop As Integer
    ''' <summary>
    ''' Declared without bounds, so this array and the other unsized arrays below stay Nothing until
    ''' sized with ReDim or assigned, and indexing one before that raises a NullReferenceException.
    ''' </summary>
    Private _panelObjects() As Reporting2.PanelObjType

    Private _startRow As Integer
    Private _endRow As Integer
    Private _rulers() As Reporting2.RulerType
    Private _rulerCount As Integer
    Private _sectionLists() As Reporting2.SectionListType
    Private _sectionCount As Integer
    Private SelectedPanel As Integer

    Private _plotParams As LegendStructures.SpInParmsType
    Private _axisLabels As Reporting2.AxisInfo
    Private _columnCount As Integer
    Private _yColumn As Integer
    Private _regressionSettings As RegressionTypes.DemingRegType
    Private _dataRowHeight As Integer
    Private _headerHeight As Integer
    Private _footerHeight As Integer
    Private _leftIndent As Integer
    Private _rightIndent As Integer
    Private _topMargin As Integer
    Private _bottomMargin As Integer
    Private _startPage As Integer
    Private _endPage As Integer
    Private _currentPage As Integer

    Private _secondGroupPlotEnabled As Integer
    Private _copies As Integer
    Private _extraSectionsEnabled As Integer
    Private _lastSectionEnabled As Integer

    ''' <summary>
    ''' Assigning one of these array variables to the other shares a single array rather than
    ''' copying its elements.
    ''' </summary>
    Private _entries() As PlotYSource
    Private _backupEntries() As PlotYSource

    Private _decimalPlaces As Integer
    Private _itemCount As Integer
    Private _lineCount As Integer

    Private _wrapWidth As Integer
    Private _numberFormat As Reporting2.DecimalFormatType

    Private _yVarNames As String
    Private _xVarNames As String
    Private _groupVarName As String

    Private _groupCount As Integer
    Private _groupIndex As Integer
    Private _groupRowCount As Integer

#Region " Private Variables "

    Private _plotTitles() As String
    Private _plotFootnotes() As String
    Private _plotSubtitles() As String
    Private _plotCaptions() As String

#End Region

End Class
End Namespace
