' Declares the per-instance state of a sealed Friend partial class. The state covers integer
' counters and indexes, numeric column arrays, message and label text, a table of number formats,
' and report layout records. A parameterless constructor leaves every field at its language
' default.
Namespace Reporting
    Partial Friend NotInheritable Class TwoStageRegression

        Private _status As Integer
        Private _workCounter As Integer
        Private _scratchIndex As Integer
        Private _outputPrecision As Integer
        ''' <summary>
        ''' Declared with upper bound 9, so it holds ten entries indexed 0 through 9, each Nothing
        ''' until assigned.
        ''' </summary>
        Private _numberFormats(9) As String
        Private _errorMessage As String
        Private _panelForm As ZENDEZO.PanelFrm
        Private _heOutput As Reporting2.HeType
        Private _linesOnPage As Integer
        Private _dataColumnCount As Integer
        Private _coefficientText As String
        Private _filteredCount As Integer
        Private _scratchA As Integer
        Private _validCount As Integer
        Private _scratchB As Integer
        Private _scratchC As Integer
        Private _scratchD As Integer
        Private _regressorOffset As Integer
        ''' <summary>
        ''' Declared without bounds, so it stays Nothing until a ReDim sizes it, and indexing it
        ''' earlier throws a NullReferenceException.
        ''' </summary>
        Private _panelObjects() As Reporting2.PanelObjType
        Private _bufferCount As Integer
        Private _yColumn() As Double
        Private _scratchE() As Double
        Private _currentRow As Integer
        Private _totalRows As Integer
        Private _messageTable() As String
        ''' <summary>
        ''' Like the format table, this has ten slots indexed 0 through 9.
        ''' </summary>
        Private _rulers(9) As Reporting2.RulerType
        Private _pageLength As Integer
        ''' <summary>
        ''' Upper bound 1 gives exactly two slots, indices 0 and 1.
        ''' </summary>
        Private _sectionList(1) As Reporting2.SectionListType
        Private _scratchF As Integer
        Private _scratchG As Integer
        Private _scratchH As Integer
        Private _scratchI As Integer
        Private _scratchJ As Integer
        Private _scratchK As Integer
        Private _scratchL As Integer
        Private _scratchM As Integer
        Private _showDetail As Integer
        Private _scratchN As Integer
        Private _scratchO As Integer
        Private _scratchP As Integer
        Private _scratchQ As Integer
        Private _scratchR As Integer
        Private _scratchS As Integer
        Private _scratchT As Integer
        Private _weightSum As Double
        Private _model As TslsDefinitions.TSLSType
        Private _scratchU As Integer
        Private _firstStageWarning As String
        Private _hausmanWarning As String
        Private _rowWeight As Double
        Private _scratchV As Integer
        Private _auxLabels() As String
        Private _altLabels() As String
        Private _scratchW As Integer

        ''' <summary>
        ''' The body is empty, so Integer and Double fields start at zero, and strings and unsized
        ''' arrays start as Nothing.
        ''' </summary>
        Public Sub New()
        End Sub
    End Class
End Namespace
