Namespace Reporting
Partial Module ImportSpecParser

    ''' <summary>
    ''' The settings of the current session that the forms keep beside the import record: the
    ''' folders and documents last used, the auto-save choice, the running page number, the macro
    ''' being run and the panel values it restores, and the last sort.
    ''' </summary>
    Partial Public Structure FileInfoRecord
        Public Busy As Integer
        Public PageNumber As Integer
        Public DocumentsFolder As String
        Public DefaultFolder As String
        Public PlotFormDir As String
        Public FileName As String
        Public TempID As String
        Public SaveFlag As Integer
        Public AutoSaveMode As Integer
        Public AutoSaveFileName As String
        Public LastOpenedDocumentName As String
        Public OutputDocumentName As String
        Public EditorDocumentName As String
        Public LookupEnabled As Integer
        Public BlankSetupName As String
        Public Macro_Name As String
        Public MacroPath As String
        Public CurrentPanelObjectNum As Integer
        Public ProcedureNum As Integer
        Public Values() As Object
        Public LastSortedColumns() As Integer
        Public LastSortedAscending() As Boolean
    End Structure

End Module
End Namespace
