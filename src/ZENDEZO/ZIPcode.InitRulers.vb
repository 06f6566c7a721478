Namespace ZENDEZO
Partial Public NotInheritable Class ZIPcode

    ''' <summary>
    ''' Sets the tab stops of ruler 1, the ruler the plot sections take for their titles when the
    ''' report has none of its own (AutoReportModule.SyncState). Rulers is sized by the caller.
    ''' </summary>
    Private Sub InitRulers()
        AutoReportModule.SetTabs(Rulers(1), 7, 0.5, 1.5, 2.75, 4, 5.25, 6.5, 7, 0, 0, 0, 0, 0, 0, 0)
    End Sub

End Class
End Namespace
