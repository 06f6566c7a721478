' Holds the field state of the partial RulerTable class: title, counts, header, sections, rulers,
' labels, panel objects, a panel form and a page width.
Imports Nevron.Chart

Namespace Reporting
Partial Friend NotInheritable Class RulerTable
#Region "Section Variables"
    Dim _sectionCount As Integer
    Dim _title As String
    Dim _rowCount As Integer
    Dim _header As Reporting2.HeType 'header
    ''' <summary>
    ''' An upper bound of 1 gives two elements, indices 0 and 1.
    ''' </summary>
    Dim _sections(1) As Reporting2.SectionListType
    Dim _displayOptions As EstimateTypes.TestResults
    ''' <summary>
    ''' Declared without bounds, so this stays Nothing until an array is assigned.
    ''' </summary>
    Dim _items() As Object
    Dim Rulers() As Reporting2.RulerType
    Dim _labels() As String
    Dim _panelObjects() As Reporting2.PanelObjType
    Dim _panelForm As ZENDEZO.PanelFrm
    ''' <summary>
    ''' An upper bound of 4 gives five elements, indices 0 through 4.
    ''' </summary>
    Dim _names(4) As String
    Dim _columnCount As Integer
    Dim _pageWidth As Integer
#End Region

End Class
End Namespace
