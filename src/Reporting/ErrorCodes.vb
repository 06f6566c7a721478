Namespace Reporting
''' <summary>
''' The session's usage log (which way each procedure panel was loaded, which panels were
''' opened and which procedures ran) and the licence message box. Nothing here checks or
''' changes the licence; callers decide when the message is shown.
''' </summary>
Module ErrorCodes

    ''' <summary>How a procedure panel was reached.</summary>
    Public Enum PHProcLoadType As Integer
        Menu = 0
        Favorites = 1
        Recent = 2
        Macro = 3
        ProcTool = 4
    End Enum

    ''' <summary>The kinds of entry the usage log records.</summary>
    Public Enum ErrorCategory As Integer
        PanelOpened = 0
        ProcedureRun = 1
    End Enum

    ''' <summary>One entry of the usage log.</summary>
    Public Structure LogEntry
        Public Category As Integer
        Public ProcId As Integer
        Public LoadType As PHProcLoadType
    End Structure

    ''' <summary>
    ''' The usage log of this session. SetLoadType remembers how the next panel is being
    ''' loaded; Record and LogProcedure add an entry carrying that load type.
    ''' </summary>
    Public Structure UsageLog
        Public LoadType As PHProcLoadType
        Public Entries As List(Of LogEntry)

        Public Sub SetLoadType(ByVal value As PHProcLoadType)
            LoadType = value
        End Sub

        Public Sub Record(ByVal category As ErrorCategory, ByVal procId As Integer)
            Add(category, procId)
        End Sub

        Public Sub LogProcedure(ByVal category As Integer, ByVal procId As Integer)
            Add(category, procId)
        End Sub

        Public Sub Reset()
            If Entries IsNot Nothing Then Entries.Clear()
            LoadType = PHProcLoadType.Menu
        End Sub

        Private Sub Add(ByVal category As Integer, ByVal procId As Integer)
            If Entries Is Nothing Then Entries = New List(Of LogEntry)
            Dim e As LogEntry
            e.Category = category
            e.ProcId = procId
            e.LoadType = LoadType
            Entries.Add(e)
        End Sub
    End Structure

    ''' <summary>What GlobalSettings.CurrentLicenseInfo holds: the session's usage log.</summary>
    Public Structure LicenseInfo
        Public ErrorLog As UsageLog
    End Structure

    ''' <summary>Shows the licence message the caller chose; the licence state is left as it is.</summary>
    Public Sub ShowLicenseMessage(ByVal message As String, ByVal details As Licensing.LicenseDetails)
        System.Windows.Forms.MessageBox.Show(message, System.Windows.Forms.Application.ProductName, System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Information)
    End Sub

    ''' <summary>Writes the session's usage log to the trace listeners and empties it, at shutdown.</summary>
    Public Sub FlushErrors()
        Dim log As UsageLog = GlobalSettings.CurrentLicenseInfo.ErrorLog
        If log.Entries IsNot Nothing Then
            For Each e As LogEntry In log.Entries
                System.Diagnostics.Trace.WriteLine(CStr(e.Category) & " " & CStr(e.ProcId) & " " & CStr(CInt(e.LoadType)))
            Next
        End If
        GlobalSettings.CurrentLicenseInfo.ErrorLog.Reset()
    End Sub

End Module
End Namespace
