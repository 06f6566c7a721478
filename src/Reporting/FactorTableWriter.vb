' Declares only the instance fields of a Friend, non-inheritable class; Dim in a class body makes
' each of them Private, so only the class's own members can read or set them.
Namespace Reporting
Partial Friend NotInheritable Class FactorTableWriter

    ''' <summary>
    ''' Numeric fields start at 0, Boolean fields at False and String fields at Nothing until
    ''' assigned.
    ''' </summary>
    Dim _groupLabelWritten As Integer
    Dim _inStringPanelIndex As Integer
    Private _ownerPanel As ZENDEZO.PanelFrm
    Dim _title As String
    ''' <summary>
    ''' Declared without bounds, this array and the others like it stay Nothing until sized with
    ''' ReDim or assigned, so indexing them before that throws.
    ''' </summary>
    Dim _rowIndexes() As Integer
    Dim _groupNames() As String
    Dim _selectedIndex As Integer
    Dim _isDirty As Boolean
    Dim _outputHandle As Reporting2.HeType
    Dim _originX As Integer
    Dim _editPanelIndex As Integer
    Dim _interactiveIndex As Integer
    Dim _options As MetaDataModel.AnalysisInput
    Dim _forestRows() As MetaDataModel.ItemRecord
    Dim _rows() As MetaDataModel.RowItem

    Dim _sampleCount As Integer
    Dim _rowCount As Integer
    Dim _panelObjects() As Reporting2.PanelObjType
    Dim _displayValues() As Object
    Dim _forestSubType As ZENDEZO.Enums._ForestSubType
    Dim _rowWeights() As Double
    Dim _columnHeaders() As String
    Dim _rowHeaders() As String
    ''' <summary>
    ''' Upper bound 3 gives four rulers, indices 0 to 3, with the array created along with each
    ''' instance.
    ''' </summary>
    Dim _rulers(3) As Reporting2.RulerType
    Dim _panelObjectIndex As Integer
    Dim _lineWeight As Integer
    ''' <summary>
    ''' Upper bound 1 gives two section lists, indices 0 and 1.
    ''' </summary>
    Dim _sectionLists(1) As Reporting2.SectionListType

    'for scatter plot
    Dim _sectionOrder() As Integer
    Dim _scatterPlots() As LegendStructures.ScatterPlotType
    Dim _plotLabel As String
    Dim _scatPlotMaker As Reporting2.ScatPlotMakeType
    Dim _headerWritten As Integer

    Dim _arrangement As Reporting2.AxisInfo

    Dim _factors() As Factors.FactorType
    Dim _cachedValues() As Object
    Dim _exportPath As String
    Dim _scaleValues() As Double
    Dim _pendingValues() As Object
    Dim _caption As String
    Dim _footnote As String

    Private _outputEnabled As Integer
End Class
End Namespace
