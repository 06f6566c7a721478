Namespace ZENDEZO
Partial Public NotInheritable Class PrincipalComponentReport

    ''' <summary>
    ''' Sets the rulers that the report reads without setting them: ruler 1 for the plot section
    ''' titles (AutoReportModule.SyncState), ruler 8 for the centred five-column matrices (report
    ''' types 1, 2 and 4) and ruler 9 for the left-aligned ones (types 3 and 11 to 15). Rulers 5
    ''' and 11 are set where they are used.
    ''' </summary>
    Private Sub InitializeRulers()
        AutoReportModule.SetTabs(Rulers(1), 7, 0.5, 1.5, 2.75, 4, 5.25, 6.5, 7, 0, 0, 0, 0, 0, 0, 0)
        AutoReportModule.SetTabs(Rulers(8), 6, 0.5, 2, 3, 4, 5, 6, 0, 0, 1, 1, 1, 1, 1, 0)
        AutoReportModule.SetTabs(Rulers(9), 6, 0.5, 2, 3, 4, 5, 6, 0, 0, 1, 1, 1, 1, 1, 0)
    End Sub

End Class
End Namespace
