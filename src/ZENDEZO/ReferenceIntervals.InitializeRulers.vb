Namespace ZENDEZO
Partial Public NotInheritable Class ReferenceIntervals

    ''' <summary>
    ''' Sizes Rulers and sets the tab stops of ruler 1, the ruler the interval sections take for
    ''' their titles when the report has none of its own (AutoReportModule.SyncState).
    ''' </summary>
    Private Sub InitializeRulers()
        ReDim Rulers(1)
        AutoReportModule.SetTabs(Rulers(1), 7, 0.5, 1.5, 2.75, 4, 5.25, 6.5, 7, 0, 0, 0, 0, 0, 0, 0)
    End Sub

End Class
End Namespace
