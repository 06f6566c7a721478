' Declares only the fields of one partial class: a fit with its groups, a panel, report headers
' and labels, page, line and row counters, plot objects, rulers and spare values, all without
' initializers.
Imports Reporting

Namespace ZENDEZO
    Partial Public NotInheritable Class MichaelisMenten
        Private _fit As RegressionModule.CFitType
        ''' <summary>
        ''' This and the other array fields start as Nothing, so each must be assigned before any
        ''' element is read.
        ''' </summary>
        Private _groups() As RegressionModule.CFGroupType
        ''' <summary>
        ''' This and the other Integer fields start at zero.
        ''' </summary>
        Private _pendingCount As Integer
        Private _tableWidth As Integer
        Private _panel As PanelFrm
        Private _groupIndex As Integer
        Private _header As Reporting2.HeType

        Private _labels() As String
        Private _titlePrefix As String
        Private _columnCount As Integer
        Private _lineCount As Integer
        Private _pageNumber As Integer
        Private _rowCount As Integer

        Private _plotObjects() As Reporting2.PanelObjType
        Private _decimals As Integer
        Private _headers() As String
        Private _rulers() As Reporting2.RulerType
        Private _currentLabel As String
        Private _spareValues() As Object
    End Class
End Namespace
