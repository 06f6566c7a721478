Namespace Reporting
Partial Friend Module ComplianceUpdater

    ''' <summary>
    ''' The kinds of compliance record, in the order the compliance check names them. NotChecked
    ''' (0) is the state before any record is read.
    ''' </summary>
    Friend Enum ComplianceKind
        NotChecked
        Failed
        Full
        Trial
        Expired
        Demo
    End Enum

    ''' <summary>
    ''' The compliance record of the licence details: whether it was read, its kind, and whether
    ''' the copy is registered. Nothing but the compliance check sets it.
    ''' </summary>
    Friend Structure ComplianceEntry
        Public IsLoaded As Boolean
        Public DataKind As ComplianceKind
        Public IsRegistered As Boolean
    End Structure

End Module
End Namespace
