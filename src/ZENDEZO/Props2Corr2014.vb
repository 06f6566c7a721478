' Holds the instance fields of this class: report text, layout and font settings, row and column
' bounds, grouping counts, and fixed-size arrays declared by upper bound.
Imports Reporting.Reporting2
Imports Reporting.CrossTabHelpers
Imports Reporting.Calculation
Imports Reporting.LogLinearModels

Namespace ZENDEZO
Partial Public NotInheritable Class Props2corr2014
    Private _currentRow As Integer
    Private _titleText As String
    Private _panelForm As PanelFrm
    Private LabelSuffix As String
    Private RangeText As String
    Private _subtitleText As String
    Private _captionText As String
    Private _header As HeType
    Private _crossTab As CrossTab22Type
    Private _detailItem As ResultHolder.ResultSet
    ''' <summary>
    ''' A VB array bound of 0 gives one element, so this array and the next start with a single
    ''' slot.
    ''' </summary>
    Private _panelObjects(0) As PanelObjType
    Private _rowValues(0) As Object
    Private _rowCount As Integer = 0
    Private _options As LogLinearModels.AnalysisOptions
    Private _scaleFactor As Double
    Private _labelNames(0) As String
    Private _rulers(0) As RulerType
    Private _sectionCount As Integer
    ''' <summary>
    ''' Upper bound 1 gives two section-list slots, while _sectionIndexes below stays Nothing until
    ''' it is assigned.
    ''' </summary>
    Private _sectionLists(1) As SectionListType
    Private _sectionIndexes As Integer()
    Private _savedValueFontSize As Integer
    Private _savedRightMarginValue As Integer
    Private _marginSize As Double
    Private _sectionInfo As AxisInfo
    Private _columnTitles(4) As String
    ''' <summary>
    ''' Read from the string table once each time an instance is constructed.
    ''' </summary>
    Private _sourceName As String = Global.Reporting.StringTable.ReadString(29421)
    Private _fontSize As Integer
    Private _isEnabled As Boolean = True
    Private _startRow As Integer
    Private _endRow As Integer
    Private _startColumn As Integer
    Private _endColumn As Integer
    Private _groupCount As Integer
    ''' <summary>
    ''' Upper bound 4 gives five entries here and in _groupOffsets, the same count as _columnTitles.
    ''' </summary>
    Private _groupSizes(4) As Integer
    Private _groupOffsets(4) As Integer
    Private _totalCount As Integer

End Class
End Namespace
