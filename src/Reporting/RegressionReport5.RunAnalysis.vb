Namespace Reporting
Partial Friend NotInheritable Class RegressionReport5

    ''' <summary>
    ''' The procedure window's entry for this regression: reads the panel into the model,
    ''' fits each response variable in turn, then writes its diagnostics, plots and report page
    ''' (PopulatePanelPage), in the order RegressionReportWriter.RunModel runs the same steps.
    ''' The steps stand once, in RegressionEntry.RunEntry, which works on this class's fields.
    ''' </summary>
    Friend Sub RunAnalysis(ByRef procNumber As Integer, ByRef panelObjs As Reporting2.PanelObjType(), ByRef panelForm As ZENDEZO.PanelFrm)
        _panelObjects = panelObjs
        _panel = panelForm
        SecondSectionLabels = New String(4) {}
        RegressionEntry.RunEntry(procNumber, _model, _subModel, _panelObjects, _panel, _reportState, SectionTitles, _rulers, SectionIndex, _
            _sectionLists, FirstSectionLabels, SecondSectionCount, SecondSectionLabels, FirstSectionCount, FirstSectionLabels, _
            AddressOf ParseLayoutRows, AddressOf StartPlotSections, AddressOf ComputeDiagnostics, AddressOf BuildSectionPlot, AddressOf PopulatePanelPage)
    End Sub

    ''' <summary>
    ''' RunEntry's step before each response's tables and plots: the counts of the two plot
    ''' sections of the report page go back to zero. The histogram goes to the second section,
    ''' every other plot to the first.
    ''' </summary>
    Private Sub StartPlotSections()
        FirstSectionCount = 0
        SecondSectionCount = 0
    End Sub

    ''' <summary>
    ''' RunEntry's plot step for this class: every term plot goes to the first plot section,
    ''' whatever plot list of the model RunEntry names.
    ''' </summary>
    Private Sub BuildSectionPlot(termIndex As Integer, plotKind As Integer, panelIndex As Integer, editIndex As Integer, plotIndex As Integer, ByRef plotCount As Integer, ByRef plotList() As String)
        BuildPlotData(termIndex, plotKind, panelIndex, editIndex, plotIndex, FirstSectionCount, FirstSectionLabels)
    End Sub

End Class
End Namespace
