Namespace Reporting
Partial Module Calculation

    ''' <summary>
    ''' The report settings a PanelData keeps beside its matrix print settings. No caller reads a
    ''' member of it, so it holds none.
    ''' </summary>
    Public Class ReportSettings
    End Class

End Module
End Namespace
