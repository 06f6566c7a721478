' Declares the private instance state that every part of this partial class shares; the Imports
' alias lets Microsoft.VisualBasic members be written with a VB prefix.
Imports VB = Microsoft.VisualBasic

Namespace Reporting
Partial Friend NotInheritable Class ClusterReportBuilder




#Region " Class Data "

    ''' <summary>
    ''' A Dim at class level makes each field Private, and numeric fields hold zero until they are
    ''' assigned.
    ''' </summary>
    Dim _leftMargin As Integer
    Dim _topMargin As Integer
    Dim _rightMargin As Integer
    Dim _bottomMargin As Integer
    Dim _pageNumber As Integer
    Dim _scaleFactor As Double
    Dim _rowCount As Integer
    Dim _columnCount As Integer
    Dim _lineSpacing As Integer
    Dim _fontSize As Integer
    Dim _title As String
    Dim _orientation As Integer
    Dim _zoomLevel As Integer
    Dim ValuePrecision As Integer
    Dim _sectionItems As AnalysisModels.ReportData()
    Dim _header As Reporting2.HeType
    ''' <summary>
    ''' An upper bound of 1 gives two elements, indexes 0 and 1.
    ''' </summary>
    Dim _sections(1) As Reporting2.SectionListType
    ''' <summary>
    ''' Arrays declared with empty bounds, like this one and the grid, stay Nothing until ReDim or
    ''' an assignment sizes them.
    ''' </summary>
    Dim _tags() As Object
    Dim _indexes() As Integer
    Dim _grid(,) As Object
    Dim _values() As Object
    Dim _weights() As Double
    Dim _pageBreaks() As Integer
    Dim _names() As String
    Dim _footerInfo As Reporting2.AxisInfo
    Dim _context As Object
    Dim _units As Integer
    Dim _rulerCount As Integer
    Dim _indent As Integer
    Dim _tabStop As Integer
    Dim _ratio As Double
    ''' <summary>
    ''' Holds twelve elements, indexes 0 to 11.
    ''' </summary>
    Dim _rulers(11) As Reporting2.RulerType   'This is used to take the place of the array Ruler
    Dim _panelObjects() As Reporting2.PanelObjType
    Dim _panelForm As ZENDEZO.PanelFrm

#End Region
End Class
End Namespace
