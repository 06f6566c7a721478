Namespace Reporting
Partial Module Values

    Partial Friend NotInheritable Class PrintSettings
        ''' <summary>The prompt the data window sets for the cell editor (GrdFrm).</summary>
        Friend PromptText As String
    End Class

End Module
End Namespace
