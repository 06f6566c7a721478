Namespace Reporting
Partial Class BoxPlotBuilder4

    ''' <summary>
    ''' Starts a run with no report lines counted yet; BuildReport sets the rulers up (SetupRulers)
    ''' when it writes the first section.
    ''' </summary>
    Private Sub InitializeAnalysis()
        RulerCount = 0
    End Sub

    ''' <summary>
    ''' The report's rulers, 0 to highest, in AutoReportModule.PlainRulers' plain form.
    ''' </summary>
    Private Sub SetupRulers(ByVal highest As Integer)
        Rulers = AutoReportModule.PlainRulers(highest)
    End Sub

    ''' <summary>
    ''' Writes the report of one pair of groups: the tables (BuildReport), then the plots
    ''' BuildBoxPlot saved into the three slots (histograms, probability plots, box plot), each
    ''' slot as a section of its own, as the two-group box plot report (BoxPlotBuilder) adds its
    ''' plot slots after its tables.
    ''' </summary>
    Private Sub SavePlot(ByRef wmfNames As RegressionModule.WmfNameType)
        BuildReport()
        ChartHelpers.PollForCancel()
        If wmfNames.Wmf Is Nothing Then Exit Sub
        Dim slotTitles() As Integer = {0, 750657, 598701, 832478}
        For slot As Integer = 1 To Math.Min(3, wmfNames.Wmf.GetUpperBound(0))
            With wmfNames.Wmf(slot)
                If .NumPlots > 0 Then
                    HeSettings.FirstSectionTitle = 1
                    AutoReportModule.SyncState(.NumPlots, StringTable.ReadString(slotTitles(slot)), 2, 3, 9, .WmfName, RulerCount, NoteTexts, Rulers, Sections, HeSettings)
                End If
            End With
        Next slot
    End Sub

    Private Sub InitProbabilityPlots()
        ' Stand-in: the first commit holds no part of this step and nothing beside its caller (nor the two-group box plot report it copies) says what it sets up.
        Throw New NotSupportedException("BoxPlotBuilder4.InitProbabilityPlots")
    End Sub

End Class
End Namespace
