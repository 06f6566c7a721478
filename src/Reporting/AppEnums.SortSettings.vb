Namespace Reporting
Partial Module AppEnums

    Partial Public Structure SortSettings
        ' The read and write protection an open statement sets for the data set it opens.
        Public ReadProtection, WriteProtection As DefaultChoice
        Public ReadPassword, WritePassword As String
    End Structure

End Module
End Namespace
