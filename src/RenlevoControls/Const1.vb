Namespace RenlevoControls
Public Module Const1

    ''' <summary>
    ''' Prefix of the numbered entries ("line n") in a plot dialog's list of extra lines; the same
    ''' string-table entry the other plot dialogs put before the line number.
    ''' </summary>
    Public ReadOnly Property c_NL As String
        Get
            Return Reporting.StringTable.ReadString(62018)
        End Get
    End Property

    ''' <summary>
    ''' Prefix of the numbered entries in a plot dialog's list of extra symbol groups; the same
    ''' string-table entry the other plot dialogs put before the group number.
    ''' </summary>
    Public ReadOnly Property c_NS As String
        Get
            Return Reporting.StringTable.ReadString(62054)
        End Get
    End Property

End Module
End Namespace
