' Holds the per-instance fields of a partial class; no methods appear here, so each field starts
' at its declared initializer or its type's default.
Imports Reporting
Imports Reporting.Reporting2
Imports Reporting.CrossTabHelpers
Imports Reporting.PlotStructures
Imports Reporting.LogLinearModels

Namespace ZENDEZO
Partial Public NotInheritable Class Prop2Inference2014

#Region " State Variables "

    Private _bootSettings As BootType
#End Region

#Region " Instance Variables "

    Private _formatMode As Integer

    Private _panelForm As PanelFrm

    Private _exportOptions As HeType

    Private _crossTab As CrossTab22Type
    ''' <summary>
    ''' In Visual Basic an upper bound of 0 creates a one-element array, so these fields start as
    ''' non-empty arrays rather than Nothing.
    ''' </summary>
    Private _panelObjects() As PanelObjType = New PanelObjType(0) {}
    Private _cachedValues() As Object = New Object(0) {}
    Private _hideTitle As Integer = 0
    Private _choiceFlags As LogLinearModels.AnalysisOptions
    Private _labelNames() As String = New String(0) {}
    Private _rulers() As RulerType = New RulerType(0) {}
    Private _rulerCount As Integer
    ''' <summary>
    ''' An upper bound of 1 gives two elements.
    ''' </summary>
    Private _sectionLists() As SectionListType = New SectionListType(1) {}
    Private _savedValueFontSize As Integer
    Private _savedRightMarginValue As Integer

    Private _scaleFactor As Double

    Private _columnLayout As AxisInfo
    ''' <summary>
    ''' An upper bound of 4 gives five slots, indexed 0 to 4.
    ''' </summary>
    Private _columnNames() As String = New String(4) {}
    ''' <summary>
    ''' Set when the instance is created, by reading entry 29421 from the string table.
    ''' </summary>
    Private _selectedName As String = StringTable.ReadString(29421)
    Private _bootstrapCount As Integer
    ''' <summary>
    ''' Starts True, unlike the Boolean default of False.
    ''' </summary>
    Private _hasData As Boolean = True

    Private _rowIndex As Integer
    Private _columnIndex As Integer
    Private _firstIndex As Integer
    Private _detailIndex As Integer
    Private _detailIndexNext As Integer
    ''' <summary>
    ''' Both order arrays hold five entries, all zero until assigned.
    ''' </summary>
    Private _rowOrder() As Integer = New Integer(4) {}
    Private _columnOrder() As Integer = New Integer(4) {}
    Private _selectedIndex As Integer

#End Region

End Class
End Namespace
